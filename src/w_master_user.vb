' Edits one master record at a time in the data window dw_1, which is bound to the shared
' transaction SQLCA. Loading the form runs ue_query, which retrieves rows and adds a blank row
' when none come back, so that row 1 exists for the other routines. ue_update checks and
' date-stamps row 1 through ue_PreUpdate, then saves and commits. ue_delete removes row 1 from the
' database or just clears a row that was never saved. Both roll back SQLCA after a database error,
' and the key and item handlers make Enter move to the next field and turn blank numeric entries
' into zero.
Option Strict On


Imports PB = Sybase.DataWindow


Partial Public Class w_master_user
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    Private ib_itemerrormsg As Boolean

    Private Sub w_base_freeform_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' SetTransaction has to run before ue_query, since Retrieve reads through the SQLCA
        ' connection.
        dw_1.SetTransaction(SQLCA)
        ue_query()
    End Sub

    ''' <summary>
    ''' Only row 1 is checked and stamped, matching the single-record layout. A row that was
    ''' inserted and then edited gets toroku_dt and koshin_dt set to the same current time, while an
    ''' edited saved row gets only koshin_dt. Any other status returns True without a required-field
    ''' check, and a False result stops ue_update before anything is written.
    ''' </summary>
    Private Function ue_PreUpdate() As Boolean
        Dim row_status As PB.RowStatus
        Dim system_date As DateTime = System.DateTime.Now
        Dim counts As Integer

        counts = 1
        row_status = dw_1.GetRowStatus(counts, PB.DataBuffer.Primary)

        Select Case row_status
            Case PB.RowStatus.NewModified
                If Not f_Check_Required(dw_1, counts) Then
                    Return False
                End If
                dw_1.SetItemDateTime(counts, "toroku_dt", system_date)
                dw_1.SetItemDateTime(counts, "koshin_dt", system_date)
            Case PB.RowStatus.DataModified
                If Not f_Check_Required(dw_1, counts) Then
                    Return False
                End If
                dw_1.SetItemDateTime(counts, "koshin_dt", system_date)
        End Select

        Return True
    End Function

    Private Sub ue_query()
        Dim ll_rows As Long
        ' Retrieve returns the row count. On 0, InsertRow(0) appends a blank row so the form shows
        ' an empty record ready for entry.
        ll_rows = dw_1.Retrieve()

        If ll_rows = 0 Then
            dw_1.InsertRow(0)
        End If

        dw_1.Select()
    End Sub

    Friend Overridable Function ue_update() As Boolean
        Dim count As Integer

        ' AcceptText moves the value still being typed into the buffer. If that value fails
        ' validation, nothing is saved and False is returned.
        If Not dw_1.AcceptText() Then Return False

        ' For example, one edited row and no deletions gives 1, so the save goes ahead. A total of
        ' 0 only shows a notice and still returns True.
        count = dw_1.ModifiedCount + dw_1.DeletedCount
        If count > 0 Then

            If ue_PreUpdate() Then
                Try
                    ' UpdateData is told not to reset the row flags. ResetUpdateStatus runs only
                    ' after Commit succeeds, so when the update or the commit throws, the flags
                    ' stay set and the same changes can be saved again after the Rollback.
                    dw_1.UpdateData(True, False)
                    SQLCA.Commit()
                    dw_1.ResetUpdateStatus()
                    sWaitTime(1000)
                Catch dbe As Sybase.DataWindow.DbErrorException
                    System.Windows.Forms.MessageBox.Show(dbe.SqlErrorText & vbNewLine & "データベースは更新されませんでした。", "データベース エラー", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Stop)
                    SQLCA.Rollback()
                    Return False
                Catch ex As System.Exception
                    System.Windows.Forms.MessageBox.Show(ex.ToString() & vbNewLine & "データベースは更新されませんでした。", "予期しない例外", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Stop)
                    SQLCA.Rollback()
                    Return False
                End Try
            Else
                Return False
            End If
        Else
            System.Windows.Forms.MessageBox.Show("更新の対象となるデータはありません。", "確認")
        End If
        Return True
    End Function

    Friend Overridable Sub ue_new()
        ' Discards every row, including unsaved edits, without asking, then appends a blank row to
        ' return the form to its new-entry state.
        dw_1.Reset()
        dw_1.InsertRow(0)
    End Sub

    Public Sub ue_delete()

        Dim status As PB.RowStatus
        Dim ans As System.Windows.Forms.DialogResult
        If Not dw_1.AcceptText() Then Exit Sub


        ' Only row 1 is considered, and its status picks both the confirmation text and the
        ' action. A row whose status is New gets no prompt and is simply cleared.
        status = dw_1.GetRowStatus(1, PB.DataBuffer.Primary)

        Select Case status

            Case PB.RowStatus.NotModified, PB.RowStatus.DataModified
                ans = System.Windows.Forms.MessageBox.Show("現在表示しているデータをデータベースから削除します。よろしいですか？" + vbCrLf + "※１度削除したデータは元に戻すことは出来ないので注意して下さい！", "削除の確認", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question, System.Windows.Forms.MessageBoxDefaultButton.Button2)
                If ans = System.Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            Case PB.RowStatus.NewModified
                ans = System.Windows.Forms.MessageBox.Show("現在表示している内容を削除します。よろしいですか？", "削除の確認", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question, System.Windows.Forms.MessageBoxDefaultButton.Button2)
                If ans = System.Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
        End Select


        dw_1.ResumeLayout(False)

        Select Case status

            Case PB.RowStatus.NotModified, PB.RowStatus.DataModified
                'INSERT後、一度も更新されていないデータと更新されたデータ
                dw_1.DeleteRow(1)
                ' The deletion is written and committed, and on success ue_new replaces the
                ' deleted record with a blank one. After a database error the deleted row stays
                ' out of the primary buffer, because the flags were not reset.
                Try
                    dw_1.UpdateData(True, False)
                    SQLCA.Commit()
                    dw_1.ResetUpdateStatus()
                    System.Windows.Forms.MessageBox.Show("更新しました。", "確認")
                    ue_new()
                Catch dbe As Sybase.DataWindow.DbErrorException
                    System.Windows.Forms.MessageBox.Show(dbe.SqlErrorText & vbNewLine & "データベースは更新されませんでした。", "データベース エラー", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Stop)
                    SQLCA.Rollback()
                Catch ex As System.Exception
                    System.Windows.Forms.MessageBox.Show(ex.ToString() & vbNewLine & "データベースは更新されませんでした。", "予期しない例外", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Stop)
                End Try

            Case PB.RowStatus.New, PB.RowStatus.NewModified
                'INSERT後、自分自身は消せないので、新規入力前の状態にする。
                ue_new()
        End Select

        dw_1.ResumeLayout(True)
    End Sub

    Private Sub cb_new_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ue_new()
    End Sub

    ' 更新ボタンが押された時に発生します。
    Private Sub cb_update_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_update.Click
        ' The Boolean returned by ue_update is not used here, because it reports its own failures
        ' with message boxes.
        ue_update()
    End Sub

    Private Sub cb_delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ue_delete()
    End Sub

    Private Sub cb_query_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ue_query()
    End Sub

    ' 閉じるボタンが押された時に発生します。
    Private Sub cb_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_close.Click
        Me.Close()
    End Sub

    Private Sub w_base_freeform_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
            Case Keys.F3
            Case Keys.F4
            Case Keys.F5
            Case Keys.F6
        End Select
    End Sub

    Private Sub dw_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dw_1.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            ' Enter is turned into a Tab keystroke and marked handled, so pressing Enter moves the
            ' cursor to the next field.
            System.Windows.Forms.SendKeys.Send("{TAB}")
            e.Handled = True
        Else
            Select Case e.KeyCode
                Case Keys.F2
                Case Keys.F3
                Case Keys.F4
                Case Keys.F5
                Case Keys.F6
            End Select
        End If
    End Sub

    Private Sub dw_1_ItemError(ByVal sender As Object, ByVal e As Sybase.DataWindow.ItemErrorEventArgs) Handles dw_1.ItemError
        Dim s_col As String
        Dim col_type As String
        s_col = e.ColumnName
        col_type = dw_1.Describe(s_col & ".coltype")


        ' Text that is still non-blank after Trim keeps the standard error display.
        If Trim(e.Data) <> "" Then
            e.Action = Sybase.DataWindow.ItemErrorAction.ShowDisplayError
        Else
            Select Case col_type
                ' A blank entry in an int, long or number column is replaced with 0 and the blank
                ' text is rejected, so the row holds 0 instead of an invalid value.
                Case "int", "long", "number"
                    dw_1.SetItemDecimal(e.RowNumber, s_col, 0)
                    e.Action = Sybase.DataWindow.ItemErrorAction.RejectData
                Case Else
                    ' Decimal types are matched by prefix, so any type text beginning with
                    ' "decimal" counts. Blank entries in other column types leave e.Action as it
                    ' was.
                    If col_type.StartsWith("decimal", StringComparison.Ordinal) Then
                        dw_1.SetItemDecimal(e.RowNumber, s_col, 0)
                        e.Action = Sybase.DataWindow.ItemErrorAction.ShowDisplayError
                    End If
            End Select
        End If
    End Sub



    Private Sub dw_1_DataWindowKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dw_1.DataWindowKeyDown
        Select Case e.KeyCode
            Case Keys.F2
            Case Keys.F3
            Case Keys.F4
            Case Keys.F5
            Case Keys.F6
        End Select
    End Sub

    ' テキストをすべて選択する
    Private Sub dw_1_ItemFocusChanged(ByVal sender As Object, ByVal e As Sybase.DataWindow.ItemFocusChangedEventArgs) Handles dw_1.ItemFocusChanged
        ' An empty edit is skipped, so no selection is attempted on a field with no text.
        If Not dw_1.CurrentEdit.Empty Then
            dw_1.CurrentEdit.SelectText(0, -1)
        End If
    End Sub

End Class
