' Maintains one master table through the DataWindow dw_1, which is bound at load time to the
' DataWindow object and library named in the public fields. Load runs wf_InitialSetup and then
' ue_query. Setup records the non-identity key columns that ItemChanged later uses for duplicate
' checks. Saving runs ue_update, which calls ue_preupdate (drop untouched new rows, validate,
' stamp times), then UpdateData, then Commit or Rollback on SQLCA. F2, F3 and F6 lead to update,
' delete and close from the form and from both dw_1 key handlers, and the buttons call the same
' methods.
Option Strict Off
Option Explicit On

Imports Sybase.DataWindow

Public Class w_base_maintenance

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化を InitializeComponent() 呼び出しの後で追加してください。

    End Sub

    ''' <summary>
    ''' These must be set before the form loads, because Load reads them to bind dw_1 and to set the
    ''' caption from w_title.
    ''' </summary>
    Public dw_name, dw_library As String
    ''' <summary>
    ''' Holds the names of key columns that are not identity columns, in column order. ItemChanged
    ''' uses only the first entry.
    ''' </summary>
    Private ls_keycolumn As New ArrayList
    ''' <summary>
    ''' Set to False when the user answers Yes to the duplicate-key prompt in ItemChanged.
    ''' </summary>
    Dim ib_itemerrormsg As Boolean
    Public w_title As String
    ''' <summary>
    ''' Setup must run first, because ue_query retrieves through the transaction and DataWindow
    ''' object that setup assigns.
    ''' </summary>
    Private Sub w_base_maintenance_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        wf_InitialSetup()
        ue_query()
    End Sub
    Private Sub w_base_maintenance_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F2 '更新
                ue_update()
            Case Keys.F3 ' 行削除
                ue_detail_delete()
            Case Keys.F6 ' 閉じる
                Me.Close()

        End Select
    End Sub

    Private Sub wf_InitialSetup()

        Dim i As Long, li_column_index As Integer = 1
        Dim ls_tmp As String
        Dim ls_header As String
        Me.Text = w_title
        Me.dw_1.LibraryList = dw_library
        Me.dw_1.DataWindowObject = dw_name
        Me.dw_1.SetTransaction(SQLCA)
        ' i first holds the column count and is then reused as the loop counter. This works
        ' because a For loop evaluates its upper bound once, so a count of 5 loops from 1 to 5.
        i = CLng(Me.dw_1.GetProperty("DataWindow.Column.Count"))
        For i = 1 To CLng(i)
            '列名をキーと認識,dddw値設定
            ls_header = Me.dw_1.Describe("#" & i.ToString() & ".Name")
            ls_tmp = Me.dw_1.Describe("#" & i.ToString & ".Key")
            ' Identity keys are skipped. A table whose only key is an identity column therefore
            ' leaves ls_keycolumn empty, and ItemChanged then does no duplicate checking.
            If ls_tmp.ToLower = "yes" Then
                ls_tmp = Me.dw_1.Describe("#" & i.ToString & ".Identity")
                If ls_tmp.ToLower = "no" Then
                    ls_keycolumn.Add(ls_header)
                    li_column_index += 1
                End If
            End If

            ls_tmp = Me.dw_1.Describe("#" & i.ToString & ".Edit.Style")
            ' Describe returns dddw for drop-down DataWindow columns, and only those columns are
            ' handed to f_setblankrow.
            If ls_tmp.ToLower = "dddw" Then
                f_setblankrow(Me.dw_1, ls_header)
            End If
        Next
        ' Sets the column's initial value, so rows inserted after this point start with company_cd
        ' equal to gs_companycd.
        Me.dw_1.SetProperty("company_cd.initial", gs_companycd)

    End Sub

    ''' <summary>
    ''' The two d_master objects retrieve with no argument and get no blank row. Every other
    ''' non-empty object retrieves by company code and then gets an appended blank row with focus on
    ''' column 1.
    ''' </summary>
    Private Sub ue_query()

        Select Case dw_name
            Case "d_master_nyukin", "d_master_shiharai"
                dw_1.Retrieve()
                Exit Sub
            ' An empty dw_name skips retrieval but still falls through to the blank-row insert
            ' below.
            Case ""

            Case Else
                dw_1.Retrieve(gs_companycd)
        End Select

        ' InsertRow(0) appends at the end and returns the new row number, which ScrollToRow then
        ' makes current.
        dw_1.ScrollToRow(dw_1.InsertRow(0))
        dw_1.SetColumn(1)
        dw_1.Select()


    End Sub

    ''' <summary>
    ''' A False AcceptText means the pending edit failed validation, so no row is appended.
    ''' </summary>
    Sub ue_detail_add()
        Dim li_row As Integer
        '入力チェック
        If dw_1.AcceptText = False Then Exit Sub

        li_row = Me.dw_1.InsertRow(0)
        Me.dw_1.ScrollToRow(li_row)
        Me.dw_1.SetColumn(1)
    End Sub
    Sub ue_detail_delete()
        Dim li_row As Integer
        Dim li_rowstatus As RowStatus
        ' Defaults to Yes, so a row whose status is New (inserted but never edited) is deleted
        ' without a prompt.
        Dim ldr_chkact As DialogResult = DialogResult.Yes

        ' --------------------------------------------------------

        If dw_1.AcceptText = False Then Exit Sub

        ' --------------------------------------------------------

        li_row = Me.dw_1.CurrentRow

        ' CurrentRow is 0 when no row is current, so there is nothing to delete.
        If li_row <= 0 Then
            Beep()
            Exit Sub
        End If

        ' --------------------------------------------------------

        Me.dw_1.ScrollToRow(li_row)
        ' The status is read before DeleteRow, because the row is gone afterwards and the status
        ' still decides the reminder message at the end.
        li_rowstatus = Me.dw_1.GetRowStatus(li_row, DataBuffer.Primary)

        '赤
        If li_rowstatus <> RowStatus.New Then
            'ローを反転する。
            Me.dw_1.SelectRow(0, False)
            ' Only the target row is highlighted, so the prompt clearly refers to it. The
            ' highlight is removed again whatever the answer.
            Me.dw_1.SelectRow(li_row, True)
            'ローを削除する。
            ldr_chkact = MessageBox.Show("反転表示されている行を削除します。よろしいですか？", _
                    "削除の確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                    MessageBoxDefaultButton.Button2)
            Me.dw_1.SelectRow(li_row, False)
        End If

        If ldr_chkact = DialogResult.No Then Exit Sub

        ' --------------------------------------------------------


        Me.dw_1.DeleteRow(li_row)

        ' --------------------------------------------------------

        If dw_1.RowCount <= 0 Then
            ' Keeps at least one blank row available for entry after the last row is deleted.
            dw_1.InsertRow(0)
        End If

        ' Deleting a retrieved row (NotModified or DataModified) only stages the deletion until
        ' the next update. NewModified rows never reached the database, so they get no reminder.
        Select Case li_rowstatus
            Case RowStatus.NotModified, RowStatus.DataModified
                MessageBox.Show("削除を有効にするには、この後データベースを更新する必要があります。", "確認")

        End Select

    End Sub
    ''' <summary>
    ''' Inserts a new row before the current one. InsertRow with 0 appends, so a CurrentRow of 0
    ''' adds the row at the end.
    ''' </summary>
    Sub ue_detail_insert()
        Dim li_insert_row As Integer
        ' --------------------------------------------------------
        '入力チェック
        If dw_1.AcceptText = False Then Exit Sub

        ' --------------------------------------------------------
        li_insert_row = Me.dw_1.CurrentRow

        If li_insert_row < 0 Then
            Beep()
            Exit Sub
        End If

        ' --------------------------------------------------------

        Select Case dw_name
            ' This empty case leaves the Select without inserting, so neither d_master_nyukin nor
            ' d_master_shiharai ever gets a row from this method.
            Case "d_master_nyukin"

            Case "d_master_shiharai"

                Exit Sub
            Case Else


                li_insert_row = Me.dw_1.InsertRow(li_insert_row)

                Me.dw_1.ScrollToRow(li_insert_row)
                Me.dw_1.SetColumn(1)
        End Select

        ' --------------------------------------------------------

    End Sub
    ''' <summary>
    ''' Prepares every row for saving and returns False at the first failing row. Timestamps already
    ''' written to earlier rows stay in place.
    ''' </summary>
    Public Function ue_preupdate() As Boolean

        Dim i As Integer
        Dim li_rowcount As Integer
        Dim OLDli_rowstatus As RowStatus
        Dim ldt_time As DateTime
        Dim decToTal As Decimal
        ue_preupdate = False

        ' --------------------------------------------------------
        ldt_time = DateTime.Now

        ' --------------------------------------------------------

        i = 1
        li_rowcount = dw_1.RowCount
        ' The index is managed by hand because rows are removed during the walk. For example, with
        ' 3 rows where row 2 is New, row 2 is deleted, the count drops to 2 and i goes back to 1
        ' and then up to 2, which now holds the former row 3.
        Do While i <= li_rowcount

            OLDli_rowstatus = dw_1.GetRowStatus(i, DataBuffer.Primary)

            Select Case OLDli_rowstatus

                Case RowStatus.New

                    ' Inserted rows that were never touched, such as the trailing blank entry row,
                    ' are discarded so they are not saved.
                    dw_1.DeleteRow(i)
                    li_rowcount -= 1
                    i -= 1

                Case RowStatus.NewModified

                    ' 行が項目必須条件をクリアしているか調べる。
                    If Not f_Check_Required(dw_1, i) Then Exit Function

                    Select Case dw_name
                        ' For this dw_name, a row whose totalcheck exceeds 6 blocks the whole
                        ' save. For example, 7 checked items show the message and return False.
                        Case "dw_m_furyo"
                            decToTal = dw_1.GetItemDecimal(i, "totalcheck")
                            If decToTal > 6 Then
                                MessageBox.Show("表示は、6個までしかチェックを入れることはできません。")
                                Exit Function
                            End If
                    End Select

                    ' Every row stamped in one save gets the same ldt_time, taken once before the
                    ' loop. New rows receive both the registration and update times.
                    dw_1.SetItemDateTime(i, "toroku_dt", ldt_time)
                    dw_1.SetItemDateTime(i, "koshin_dt", ldt_time)

                ' Rows that already existed only get their update time refreshed.
                Case RowStatus.DataModified

                    If Not f_Check_Required(dw_1, i) Then Exit Function

                    Select Case dw_name
                        Case "dw_m_furyo"
                            decToTal = dw_1.GetItemDecimal(i, "totalcheck")
                            If decToTal > 6 Then
                                MessageBox.Show("表示は、6個までしかチェックを入れることはできません。")
                                Exit Function
                            End If
                    End Select
                    ' 更新時刻を設定
                    dw_1.SetItemDateTime(i, "koshin_dt", ldt_time)

            End Select

            i += 1
        Loop
        ' --------------------------------------------------------

        ue_preupdate = True

    End Function

    ''' <summary>
    ''' Returns True only when there were pending changes, preparation passed and the commit
    ''' succeeded. Nothing to save produces a message and False.
    ''' </summary>
    Public Function ue_update() As Boolean

        Dim intRowCount As Integer
        ue_update = False

        '入力チェック
        If dw_1.AcceptText = False Then Exit Function
        ' --------------------------------------------------------

        intRowCount = dw_1.ModifiedCount + dw_1.DeletedCount
        If intRowCount > 0 Then
            ' A False from ue_preupdate returns False here with no further message, because the
            ' failing check has already informed the user.
            If ue_preupdate() Then
                'データベースを更新する
                Try
                    ' The second argument False leaves the update flags set. ResetUpdateStatus
                    ' clears them only after Commit succeeds, so after a rollback the changes are
                    ' still pending and can be saved again.
                    dw_1.UpdateData(True, False)
                    SQLCA.Commit()
                    dw_1.ResetUpdateStatus()
                    MessageBox.Show("更新しました。", "確認")

                    '入力テーブル存在チェック
                    If dw_1.RowCount > 0 Then
                        ' After a successful save, focus moves to the last column of the current
                        ' row.
                        dw_1.SetColumn(Convert.ToInt16(dw_1.GetProperty("DataWindow.Column.Count")))
                        dw_1.Select()
                    Else
                        ' If the save left no rows, a blank row is added so entry can continue.
                        If dw_1.RowCount <= 0 Then
                            dw_1.InsertRow(0)
                        End If
                    End If

                Catch ex As DbErrorException
                    ' SqlErrorText carries the database's message. The transaction is rolled back
                    ' and False is returned.
                    MessageBox.Show( _
                    ex.SqlErrorText & Chr(13) & Chr(10) & _
                    "データベースは更新されませんでした。", _
                    "データベース エラー", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Stop)

                    SQLCA.Rollback()
                    Return False

                Catch ex As Exception
                    ' Any other exception is shown in full, followed by the same rollback and
                    ' False result.
                    MessageBox.Show( _
                    ex.ToString() & Chr(13) & Chr(10) & _
                    "データベースは更新されませんでした。", _
                    "予期しない例外", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Stop)

                    SQLCA.Rollback()
                    Return False
                End Try
            Else
                ue_update = False
                Return ue_update
            End If

        Else

            MessageBox.Show("更新の対象となるデータはありません。", "確認")
            ue_update = False
            Return ue_update
        End If

        ' --------------------------------------------------------

        ue_update = True

    End Function

    ''' <summary>
    ''' Enter on the last column of the last row appends a new row and moves to its first column. In
    ''' every other case, Enter is turned into a Tab keystroke and the original key is cancelled.
    ''' Function keys are routed as in the other key handlers.
    ''' </summary>
    Private Sub dw_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dw_1.KeyDown
        ' 入力されたキーがリターンキーの場合
        If e.KeyCode = Keys.Enter Then
            '新規行挿入
            Dim insert_row As Integer
            ' 現在操作中の列がデータウィンドウの最終列の場合
            Select Case dw_name
                Case "d_master_nyukin", "d_master_shiharai"
                    If dw_1.GetColumnNumber() = CLng(dw_1.GetProperty("DataWindow.Column.Count")) Then
                        If dw_1.CurrentRow = dw_1.RowCount Then
                            ' These two objects are capped at 6 rows. With 6 rows, Enter on the
                            ' last cell does nothing at all, not even the Tab.
                            If dw_1.RowCount = 6 Then
                                Exit Sub
                            Else
                                insert_row = dw_1.InsertRow(0)
                                ' カレント行を一番上の行に
                                dw_1.ResumeLayout(False)
                                dw_1.ScrollToRow(insert_row)
                                dw_1.SetColumn(1)
                                ' Scrolls back to the far left so that the first column of the new
                                ' row is visible.
                                dw_1.Modify("DataWindow.HorizontalScrollPosition=0")
                                dw_1.ResumeLayout(True)
                                Exit Sub
                            End If
                        End If
                    End If
                Case Else
                    ' Other objects have no row limit, so Enter on the last cell of the last row
                    ' always appends a row.
                    If dw_1.GetColumnNumber() = CLng(dw_1.GetProperty("DataWindow.Column.Count")) Then
                        If dw_1.CurrentRow = dw_1.RowCount Then
                            ' 行挿入
                            insert_row = dw_1.InsertRow(0)
                            ' カレント行を一番上の行に
                            dw_1.ResumeLayout(False)
                            dw_1.ScrollToRow(insert_row)
                            dw_1.SetColumn(1)
                            dw_1.Modify("DataWindow.HorizontalScrollPosition=0")
                            dw_1.ResumeLayout(True)
                            Exit Sub
                        End If
                    End If
            End Select




            ' タブキーイベントへ
            SendKeys.Send("{TAB}")
            ' キーイベントをキャンセル
            e.Handled = True
        Else

            Select Case e.KeyCode
                Case Keys.F2 '更新
                    ue_update()
                Case Keys.F3 ' 行削除
                    ue_detail_delete()
                Case Keys.F6
                    Me.Close()
            End Select


        End If
    End Sub


    ''' <summary>
    ''' Validates a cell before it is accepted. Nothing is checked when no key column was recorded.
    ''' Rejecting a zero cd_x does not stop the duplicate check that follows, which may prompt as
    ''' well.
    ''' </summary>
    Private Sub dw_1_ItemChanged(ByVal sender As Object, ByVal e As Sybase.DataWindow.ItemChangedEventArgs) Handles dw_1.ItemChanged
        Dim llrow As Long
        Dim ls_column As String
        Dim ldr_chkact As DialogResult

        If ls_keycolumn.Count <= 0 Then Exit Sub

        Select Case dw_name
            '重複チェックせず、かつ0コード禁止のindex
            Case "d_m_course", "d_m_kojo", "d_m_syobun", "d_m_tokubun", "d_m_tanto"
                Select Case e.ColumnName
                    Case "cd_x"
                        If e.Data = "0" Then
                            MessageBox.Show("コード(0)は登録できません！(0)以外の値を入力して下さい。", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            e.Action = ItemChangedAction.Reject
                        End If
                End Select

                Select Case e.ColumnName
                    Case ls_keycolumn(0).ToString
                        ' Searches every row for the entered value, quoted as a string. For
                        ' example, with key cd_x and input 12, the expression is cd_x = '12'.
                        llrow = Me.dw_1.FindRow((ls_keycolumn(0).ToString) & " = '" & e.Data & "'", 1, Me.dw_1.RowCount)
                        If llrow > 0 Then
                            ' The column's Tag supplies its label for the message. Describe
                            ' returns "?" when there is no tag, so a generic label is used
                            ' instead.
                            ls_column = Me.dw_1.Describe((ls_keycolumn(0).ToString) & ".Tag")
                            If ls_column = "?" Then ls_column = "値"

                            ldr_chkact = MessageBox.Show("入力された" & ls_column & "(" & e.Data & ")は既に使用されています！" & _
                                   "重複しない値を入力して下さい。", "", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                            ' Both answers reject the value. Yes keeps focus on the cell for
                            ' retyping, and No lets focus move on.
                            If ldr_chkact = Windows.Forms.DialogResult.Yes Then
                                ib_itemerrormsg = False
                            End If
                            Select Case ldr_chkact
                                Case Windows.Forms.DialogResult.Yes
                                    e.Action = ItemChangedAction.Reject
                                    Exit Select
                                Case Windows.Forms.DialogResult.No
                                    e.Action = ItemChangedAction.RejectAndAllowFocusChange
                                    Exit Select
                            End Select
                        End If
                End Select
            ' Every other object gets the same duplicate check on its first key column, but
            ' without the zero-code rule.
            Case Else
                Select Case e.ColumnName
                    Case ls_keycolumn(0).ToString
                        llrow = Me.dw_1.FindRow((ls_keycolumn(0).ToString) & " = '" & e.Data & "'", 1, Me.dw_1.RowCount)
                        If llrow > 0 Then
                            ls_column = Me.dw_1.Describe((ls_keycolumn(0).ToString) & ".Tag")
                            If ls_column = "?" Then ls_column = "値"
                            ldr_chkact = MessageBox.Show("入力された" & ls_column & "(" & e.Data & ")は既に使用されています！" & _
                                    "重複しない値を入力して下さい。", "", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                            If ldr_chkact = Windows.Forms.DialogResult.Yes Then
                                ib_itemerrormsg = False
                            End If
                            Select Case ldr_chkact
                                Case Windows.Forms.DialogResult.Yes
                                    e.Action = ItemChangedAction.Reject
                                    Exit Select
                                Case Windows.Forms.DialogResult.No
                                    e.Action = ItemChangedAction.RejectAndAllowFocusChange
                                    Exit Select
                            End Select
                        End If
                End Select
        End Select

        ' --------------------------------------------------------
        Select Case dw_name
            ' For d_m_sime, the first 10 characters of mae_dt are parsed as a date, and a date
            ' earlier than gdt_1900 is rejected. In VB, comparing a string with Nothing treats
            ' Nothing as an empty string, so blank input skips this check.
            Case "d_m_sime"
                Select Case e.ColumnName
                    Case "mae_dt"

                        If e.Data <> Nothing Then
                            If gdt_1900 > DateTime.Parse(e.Data.Substring(0, 10)) Then
                                MessageBox.Show("最終前処理日が間違っています。", "確認")
                                e.Action = ItemChangedAction.RejectAndAllowFocusChange
                                Exit Sub
                            End If
                        End If
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Input that is not blank but invalid is rejected. Blank input in a numeric column is replaced
    ''' with 0 instead: int, long and number columns then let focus move, while decimal(n) columns
    ''' keep focus. For other column types, blank input leaves the action unchanged.
    ''' </summary>
    Private Sub dw_1_ItemError(ByVal sender As Object, ByVal e As Sybase.DataWindow.ItemErrorEventArgs) Handles dw_1.ItemError
        Dim lS_column As String = e.ColumnName
        Dim coltype As String = dw_1.Describe(lS_column & ".coltype")

        If Trim(e.Data) <> "" Then
            e.Action = ItemErrorAction.Reject
        Else
            Select Case coltype
                Case "int", "long", "number"
                    dw_1.SetItemDecimal(e.RowNumber, lS_column, 0)
                    e.Action = ItemErrorAction.RejectAndAllowFocusChange
                Case Else
                    ' Column types such as decimal(2) are matched by their first seven characters.
                    If coltype.Length >= 7 AndAlso coltype.Substring(0, 7) = "decimal" Then
                        dw_1.SetItemDecimal(e.RowNumber, lS_column, 0)
                        e.Action = ItemErrorAction.Reject
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The same function-key mapping as the form and the dw_1 KeyDown handler, for keys raised
    ''' inside the DataWindow.
    ''' </summary>
    Private Sub dw_1_DataWindowKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dw_1.DataWindowKeyDown
        Select Case e.KeyCode
            Case Keys.F2 '更新
                ue_update()
            Case Keys.F3 ' 行削除
                ue_detail_delete()
            Case Keys.F6
                Me.Close()
        End Select

    End Sub

    ''' <summary>
    ''' Selects all the text of the cell being entered, so typing replaces the old value.
    ''' </summary>
    Private Sub dw_1_ItemFocusChanged(ByVal sender As Object, ByVal e As Sybase.DataWindow.ItemFocusChangedEventArgs) Handles dw_1.ItemFocusChanged
        ' すべてのデータが選択されます。
        If Not Me.dw_1.CurrentEdit.Empty Then
            Me.dw_1.CurrentEdit.SelectText(0, -1)
        End If
    End Sub

    ''' <summary>
    ''' Each button calls the same method as its function key.
    ''' </summary>
    Private Sub cb_update_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_update.Click
        ue_update()
    End Sub

    Private Sub cb_delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_delete.Click
        ue_detail_delete()
    End Sub

    Private Sub cb_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_close.Click
        Me.Close()
    End Sub
End Class
