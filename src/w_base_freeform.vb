' Provides a single-record entry form around the DataWindow dw_1. On load, dw_1 is bound to the
' global transaction SQLCA and one blank row is shown. The buttons, function keys and double-click
' all call the same ue_ handlers. ue_update and ue_delete follow one order: AcceptText for the
' pending edit, UpdateData, Commit, ResetUpdateStatus, then ue_new for a fresh blank row; if an
' exception is thrown they roll back SQLCA instead. Row 1 of the primary buffer is treated as the
' record on screen.
Option Strict On
Option Explicit On

Imports Sybase.DataWindow

Public Class w_base_freeform
    Inherits System.Windows.Forms.Form

    Private ib_itemerrormsg As Boolean

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub w_base_freeform_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' SetTransaction has to come before any UpdateData, since the save and delete handlers
        ' send their changes through SQLCA; InsertRow(0) appends an empty row so the form opens
        ' ready for input.
        dw_1.SetTransaction([Global].SQLCA)
        dw_1.InsertRow(0)

    End Sub
    ''' <summary>
    ''' Runs only when there is something to save; returning False stops ue_update before anything
    ''' reaches the database, and here it always allows the save.
    ''' </summary>
    Private Function ue_PreUpdate() As Boolean

        Return True
    End Function
    Private Sub ue_lookup()

    End Sub
    Private Sub ue_query()

    End Sub
    Private Sub dw_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dw_1.KeyDown

        '== 重要
        'エンターキーについてはwinver.iniで設定をすると
        'DataWindows側で処理しているため実はここでは必要ないかもしれない
        '但し設定が様々に考えられるので、このままとする。
        If (e.KeyCode = Keys.Enter) Then
            '*エンターキーが押された時の処理
            SendKeys.Send("{TAB}")
            ' 親フォームのキープレビューをキャンセル
            e.Handled = True
        Else
            ' The same function-key mapping as the form's KeyDown handler, applied when the key
            ' event comes from dw_1 itself.
            Select Case (e.KeyCode)
                Case Keys.F1
                    ue_new()
                Case Keys.F2
                    ue_update()
                Case Keys.F4
                    ue_delete()
                Case Keys.F5
                    ue_query()
                Case Keys.F6
                    Me.Close()
                Case Keys.F7
                    ue_lookup()
            End Select
        End If

    End Sub
    ''' <summary>
    ''' Returns True when the save succeeded or there was nothing to save; returns False when
    ''' AcceptText fails, ue_PreUpdate refuses, or the update throws.
    ''' </summary>
    Friend Overridable Function ue_update() As Boolean
        Dim rtn As Integer = 0

        '**更新の直前に現在編集中予定のアイテムがあれば確定する
        If dw_1.AcceptText() Then

            '**更新するものがあるか？
            '	--> 更新するものがなければ、対応するメッセージを表示する
            rtn = dw_1.ModifiedCount + dw_1.DeletedCount
            ' For example, one edited row plus one deleted row gives rtn = 2 and the save goes
            ' ahead, while 0 shows the nothing-to-update notice instead.
            If rtn > 0 Then

                '**更新前の作業
                If ue_PreUpdate() Then

                    Try
                        ' The second argument is False so the update flags stay set;
                        ' ResetUpdateStatus clears them only after Commit succeeds, so a failed
                        ' save leaves the edits pending for another attempt.
                        dw_1.UpdateData(True, False)
                        [Global].SQLCA.Commit()

                        '**データベースへの更新が成功した場合セーブ状況のリセット
                        dw_1.ResetUpdateStatus()

                        MessageBox.Show("更新しました。", "確認")

                        ue_new()

                    Catch ex As DbErrorException
                        ' The rollback undoes any statements already sent in this transaction, and
                        ' the rows on screen keep their changes.
                        MessageBox.Show(ex.SqlErrorText() & vbCrLf & "データベースは更新されませんでした。", "データベース エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        [Global].SQLCA.Rollback()
                        Return False
                    Catch ex As Exception
                        MessageBox.Show(ex.ToString & vbCrLf & "データベースは更新されませんでした。", "予期しない例外", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        [Global].SQLCA.Rollback()
                        Return False
                    End Try

                Else
                    Return False

                End If
            Else
                MessageBox.Show("更新の対象となるデータはありません。", "確認")
            End If
        Else
            Return False
        End If

        Return True
    End Function
    ''' <summary>
    ''' Reset discards every row together with its update flags, and then one empty row is appended.
    ''' Because of this, a following ue_update finds nothing to save until the user enters data.
    ''' </summary>
    Friend Overridable Sub ue_new()
        dw_1.Reset()
        dw_1.InsertRow(0)
    End Sub
    Public Sub ue_delete()
        Dim dr As DialogResult
        Dim rs As RowStatus

        ' If AcceptText fails, the invalid entry stays in the editor and nothing is deleted.
        If (Not dw_1.AcceptText()) Then Exit Sub

        ' Only row 1 is examined, and its status decides whether a delete just clears the screen
        ' or removes a stored row.
        rs = dw_1.GetRowStatus(1, DataBuffer.Primary)
        Select Case (rs)
            ' New rows exist only on screen, so no database call is made; an untouched new row is
            ' cleared without asking, and an edited one asks first.
            Case RowStatus.New, RowStatus.NewModified
                If (rs = RowStatus.NewModified) Then
                    dr = MessageBox.Show( _
                        "現在表示している内容を削除します。よろしいですか？", _
                        "削除の確認", _
                        MessageBoxButtons.YesNo, _
                        MessageBoxIcon.Question, _
                        MessageBoxDefaultButton.Button2 _
                    )
                    ' Button2 (No) is the default button, so pressing Enter on the dialog cancels.
                    If (dr = DialogResult.No) Then Exit Sub
                End If

                'ここで強制的にnew
                dw_1.ResumeLayout(False)
                ue_new()
                dw_1.ResumeLayout(True)

            ' Rows read from the database, whether edited or not, are deleted from the database
            ' after confirmation.
            Case RowStatus.NotModified, RowStatus.DataModified
                dr = MessageBox.Show( _
                    "現在表示しているデータをデータベースから削除します。よろしいですか？" & ControlChars.NewLine & _
                    "※１度削除したデータは元に戻すことは出来ないので注意して下さい！", _
                    "削除の確認", _
                    MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Question, _
                    MessageBoxDefaultButton.Button2 _
                )
                If (dr = DialogResult.No) Then Exit Sub

                dw_1.ResumeLayout(False)
                ' DeleteRow moves row 1 into the delete buffer, and UpdateData turns that buffer
                ' into a DELETE statement.
                dw_1.DeleteRow(1)
                Try
                    dw_1.UpdateData(True, False)
                    [Global].SQLCA.Commit()

                    '**データベースへの更新が成功した場合セーブ状況のリセット
                    dw_1.ResetUpdateStatus()

                    MessageBox.Show("更新しました。", "確認")

                    ue_new()

                Catch ex As DbErrorException
                    MessageBox.Show(ex.SqlErrorText() & vbCrLf & "データベースは更新されませんでした。", "データベース エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    [Global].SQLCA.Rollback()
                    ' 削除が拒否された行を画面に戻す
                    dw_1.RowsMove(1, 1, DataBuffer.Delete, dw_1, 1, DataBuffer.Primary)

                Catch ex As Exception
                    MessageBox.Show(ex.ToString & vbCrLf & "データベースは更新されませんでした。", "予期しない例外", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    [Global].SQLCA.Rollback()
                    dw_1.RowsMove(1, 1, DataBuffer.Delete, dw_1, 1, DataBuffer.Primary)
                End Try
                dw_1.ResumeLayout(True)

        End Select
        Return
    End Sub

    Private Sub dw_1_ItemError(ByVal sender As Object, ByVal e As ItemErrorEventArgs) Handles dw_1.ItemError
        Dim colname As String
        ' Describe returns the column's type text, for example int, number or decimal(2).
        Dim item_type As String = dw_1.Describe(e.ColumnName + ".coltype")
        colname = e.ColumnName

        ' A non-blank invalid entry gets the standard error message; only an empty entry falls
        ' through to be replaced with zero.
        If Trim(e.Data) <> "" Then
            e.Action = ItemErrorAction.ShowMessage
            Exit Sub
        End If

        Select Case item_type
            Case "int", "long", "number"
                ' For integer and number columns, an empty entry becomes 0 and the rejected text
                ' is dropped without a message.
                Me.dw_1.SetItemDecimal(e.RowNumber, colname, 0)
                e.Action = ItemErrorAction.RejectData

            Case Else
                ' Decimal types carry a precision suffix such as decimal(2), so only the first
                ' seven characters are compared; for any other type e.Action is left as received.
                If Microsoft.VisualBasic.Left(item_type, 7) = "decimal" Then
                    Me.dw_1.SetItemDecimal(e.RowNumber, colname, 0)
                    e.Action = ItemErrorAction.ShowMessage
                End If

        End Select

    End Sub
    Private Sub cb_new_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_new.Click
        ue_new()
    End Sub
    Private Sub cb_update_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_update.Click
        ue_update()
    End Sub
    Private Sub cb_delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_delete.Click
        ue_delete()
    End Sub
    Private Sub cb_query_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_query.Click
        ue_query()
    End Sub
    Private Sub cb_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_close.Click
        Me.Close()
    End Sub
    Private Sub cb_lookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_lookup.Click
        ue_lookup()
    End Sub
    ''' <summary>
    ''' Form-level mapping of F1 to F7 onto the same handlers that the buttons use.
    ''' </summary>
    Private Sub w_base_freeform_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        Select Case (e.KeyCode)
            Case Keys.F1
                ue_new()
            Case Keys.F2
                ue_update()
            Case Keys.F4
                ue_delete()
            Case Keys.F5
                ue_query()
            Case Keys.F6
                Me.Close()
            Case Keys.F7
                ue_lookup()
        End Select
    End Sub

    Private Sub dw_1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dw_1.DoubleClick
        ue_lookup()
    End Sub
    ''' <summary>
    ''' Keys reported through DataWindowKeyDown reach the same handlers, except that F1 and F7 are
    ''' not handled here.
    ''' </summary>
    Private Sub dw_1_DataWindowKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dw_1.DataWindowKeyDown
        Select Case (e.KeyCode)
            Case Keys.F2
                ue_update()
            Case Keys.F4
                ue_delete()
            Case Keys.F5
                ue_query()
            Case Keys.F6
                Me.Close()
        End Select
    End Sub
    Private Sub dw_1_ItemFocusChanged(ByVal sender As Object, ByVal e As Sybase.DataWindow.ItemFocusChangedEventArgs) Handles dw_1.ItemFocusChanged
        ' テキストを反転させる
        With dw_1.CurrentEdit
            ' An empty editor is skipped; otherwise the current text is selected so that typing
            ' replaces it.
            If Not .Empty Then .SelectText(0, -1)
        End With
    End Sub
End Class
