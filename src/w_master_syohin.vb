''' <summary>
''' Maintains a three-level master in three DataWindow grids: dw_1 rows are keyed by "id", dw_2 rows
''' are loaded by the current dw_1 id, and dw_3 rows are loaded by both ids. Moving to another row
''' in dw_1 or dw_2 reloads the grids below it, and then saves the grid that was left. Each grid has
''' its own add, delete, pre-update and update routines, and all of them share the SQLCA
''' transaction. Before dw_2 or dw_3 is saved, the grids above it must have no pending edits,
''' because new child rows are stamped with the parent ids from those grids' current rows.
''' </summary>
Public Class w_master_syohin
    Inherits System.Windows.Forms.Form
    Public dw_name As String
    ''' <summary>
    ''' Holds the names of the columns checked for duplicates in the ItemChanged handlers. Only the
    ''' first entry is compared, and an empty list turns the check off.
    ''' </summary>
    Dim ls_keycolumn As New ArrayList()
    ''' <summary>
    ''' Cleared when the user answers Yes to the duplicate-value prompt.
    ''' </summary>
    Dim ib_itemerrormsg As Boolean
    ''' <summary>
    ''' Updated together with the panel colours by the three GotFocus handlers.
    ''' </summary>
    Private ii_dwflg As Integer = 1 '1:dw_1 2:dw_2 3:dw_3
#Region "Form_Event"
    ''' <summary>
    ''' Binds the grids to the shared transaction, loads the initial data and sets up row
    ''' indicators.
    ''' </summary>
    Private Sub w_master_syohin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Each grid must be bound to SQLCA before ue_query calls Retrieve on it.
        dw_1.SetTransaction(SQLCA)
        dw_2.SetTransaction(SQLCA)
        dw_3.SetTransaction(SQLCA)

        ue_query()
        ' Only dw_1 and dw_2 get the row focus marker, because they are the grids whose current
        ' row drives the grid below.
        dw_1.SetRowFocusIndicator(gbm_mark)
        dw_2.SetRowFocusIndicator(gbm_mark)

    End Sub
#End Region
#Region "User_Function"
    '----商品情報をその章単位で表示する----------------------------------------
    Private Sub ue_query()
        ' Ids stay 0 when the driving row is blank or null, so the dependent Retrieve calls still
        ' receive a value.
        Dim ln_hinmei_id As Decimal = 0 '品名ID
        Dim ln_hinsyu_id As Decimal = 0 '品種ID

        ' Retrieve takes no argument here, so dw_1 loads without a parent key filter.
        dw_1.Retrieve()

        '初期の行挿入
        If dw_1.RowCount < 1 Then
            ' An empty dw_1 gets one blank row with focus, so the user can start typing straight
            ' away.
            dw_1.ScrollToRow(dw_1.InsertRow(0))
            dw_1.SetColumn(1)
            dw_1.Select()
        End If
        ' Only row 1 is read because it is the row shown right after the load. For the inserted
        ' blank row "id" is null, so ln_hinmei_id stays 0 and dw_2.Retrieve(0) follows.
        If dw_1.IsItemNull(1, "id") = False Then
            ln_hinmei_id = dw_1.GetItemDecimal(1, "id")
        End If

        ' dw_2 is filtered by the dw_1 id. Its first row then supplies the second key for dw_3.
        dw_2.Retrieve(ln_hinmei_id)
        '初期の行挿入
        If dw_2.RowCount < 1 Then
            dw_2.InsertRow(0)
        End If
        If dw_2.IsItemNull(1, "id") = False Then
            ln_hinsyu_id = dw_2.GetItemDecimal(1, "id")
        End If

        ' dw_3 takes both parent ids. For example, with dw_1 id 5 and an empty dw_2, the call is
        ' Retrieve(5, 0).
        dw_3.Retrieve(ln_hinmei_id, ln_hinsyu_id)
        '初期の行挿入
        If dw_3.RowCount < 1 Then
            dw_3.InsertRow(0)
        End If

    End Sub

    ''' <summary>
    ''' Reloads only dw_3, from the current rows of dw_1 and dw_2. Used when the dw_2 row changes or
    ''' a dw_2 row is deleted.
    ''' </summary>
    Private Sub ue_syohin_retrieve()
        Dim ln_hinmei_current_row As Integer        '品名カレント行
        Dim ln_hinsyu_current_row As Integer        '品種カレント行
        Dim ln_hinmei_id As Decimal = 0 '品名ID
        Dim ln_hinsyu_id As Decimal = 0 '品種ID

        ln_hinmei_current_row = dw_1.CurrentRow
        ' CurrentRow 0 means no row has focus. In that case the id stays 0 instead of reading a
        ' nonexistent row.
        If ln_hinmei_current_row > 0 Then
            If dw_1.IsItemNull(ln_hinmei_current_row, "id") = False Then
                ln_hinmei_id = dw_1.GetItemDecimal(ln_hinmei_current_row, "id")
            End If
        End If

        ln_hinsyu_current_row = dw_2.CurrentRow
        If ln_hinsyu_current_row > 0 Then
            If dw_2.IsItemNull(ln_hinsyu_current_row, "id") = False Then
                ln_hinsyu_id = dw_2.GetItemDecimal(ln_hinsyu_current_row, "id")
            End If
        End If

        ' Like every reload in this class, this leaves at least one row in dw_3 so that there is
        ' always a row to edit.
        dw_3.Retrieve(ln_hinmei_id, ln_hinsyu_id)
        '初期の行挿入
        If dw_3.RowCount < 1 Then
            dw_3.InsertRow(0)
        End If
    End Sub

    ''' <summary>
    ''' Reloads dw_2 for the current dw_1 row, then reloads dw_3 for the dw_2 row that is current
    ''' after that reload. Used when the dw_1 row changes or a dw_1 row is deleted.
    ''' </summary>
    Private Sub ue_hinsyu_syohin_retrieve()
        Dim ln_hinmei_current_row As Integer        '品名カレント行
        Dim ln_hinsyu_current_row As Integer        '品種カレント行
        Dim ln_hinmei_id As Decimal = 0 '品名ID
        Dim ln_hinsyu_id As Decimal = 0 '品種ID

        ln_hinmei_current_row = dw_1.CurrentRow
        If ln_hinmei_current_row > 0 Then
            If dw_1.IsItemNull(ln_hinmei_current_row, "id") = False Then
                ln_hinmei_id = dw_1.GetItemDecimal(ln_hinmei_current_row, "id")
            End If
        End If

        ' A blank dw_1 row yields id 0 here.
        dw_2.Retrieve(ln_hinmei_id)
        '初期の行挿入
        If dw_2.RowCount < 1 Then
            dw_2.InsertRow(0)
        End If

        ' The dw_2 current row is read only after its Retrieve, so dw_3 follows the newly loaded
        ' rows and not the rows from before.
        ln_hinsyu_current_row = dw_2.CurrentRow
        If ln_hinsyu_current_row > 0 Then
            If dw_2.IsItemNull(ln_hinsyu_current_row, "id") = False Then
                ln_hinsyu_id = dw_2.GetItemDecimal(ln_hinsyu_current_row, "id")
            End If
        End If

        dw_3.Retrieve(ln_hinmei_id, ln_hinsyu_id)
        '初期の行挿入
        If dw_3.RowCount < 1 Then
            dw_3.InsertRow(0)
        End If
    End Sub
#End Region

#Region "Button_Click"
    Private Sub cb_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_close.Click
        ' Closing discards any edits that have not been saved, because nothing here calls an
        ' update first.
        Me.Close()
    End Sub

#End Region

#Region "Form_KeyDown"
    Private Sub w_base_maintenance_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
            Case Keys.F3
            Case Keys.F4
            Case Keys.F5
            Case Keys.F6
        End Select
    End Sub
#End Region

    '----------------------------------------------------------------
    '--分類
    '------------------------------------------------------------------
    '分類追加
    Private Sub cb_hinmei_addrow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_hinmei_addrow.Click
        ' Each of the button handlers below forwards to the matching add, update or delete routine
        ' for its grid.
        ue_hinmei_detail_add()
    End Sub
    '分類更新処理
    Private Sub cb_hinmei_update_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_hinmei_update.Click
        ue_hinmei_update()
    End Sub
    '分類行削除ボタン
    Private Sub cb_hinmei_delrow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_hinmei_delrow.Click
        ue_hinmei_detail_delete()
    End Sub
    '--------------------------------------------------------------
    '--品名
    '-----------------------------------------------------------------
    '品名追加
    Private Sub cb_hinsyu_addrow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_hinsyu_addrow.Click
        ue_hinsyu_detail_add()
    End Sub
    '品名更新
    Private Sub cb_hinsyu_update_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_hinsyu_update.Click
        ue_hinsyu_update()
    End Sub
    '品名行削除ボタン
    Private Sub cb_hinsyu_delrow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_hinsyu_delrow.Click
        ue_hinsyu_detail_delete()
    End Sub
    '--------------------------------------------------------------
    '--商品
    '----------------------------------------------------------------
    '商品明細の追加処理
    Private Sub cb_syohin_addrow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_syohin_addrow.Click
        ue_syohin_detail_add()
    End Sub
    '商品の更新処理
    Private Sub cb_syohin_update_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_syohin_update.Click
        ue_syohin_update()
    End Sub
    '商品明細の削除処理
    Private Sub cb_syohin_delrow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_syohin_delrow.Click
        ue_syohin_detail_delete()
    End Sub
    '-------------------------------------------------------------------------------
    '----分類確定----------------------------------------------------------
    '分類行追加処理
    Public Sub ue_hinmei_detail_add()

        ' Appends a blank row at the end of dw_1 and moves the cursor to its first column.
        Dim ln_row As Integer
        ' Pending text that fails validation blocks the insert. This keeps the user on the bad
        ' value.
        If dw_1.AcceptText() = False Then Exit Sub

        '行挿入],カラムセット]
        ln_row = dw_1.InsertRow(0)
        dw_1.ScrollToRow(ln_row)
        dw_1.SetColumn(1)

    End Sub
    '分類行削除処理]
    Public Sub ue_hinmei_detail_delete()
        ' Deletes the current dw_1 row. Rows loaded from the database are deleted only after
        ' confirmation, and those deletions are saved immediately.
        Dim ln_row As Integer
        Dim le_status As Sybase.DataWindow.RowStatus
        Dim idlg_result As DialogResult = DialogResult.Yes

        ' Flushes the edit first, so the row status read below reflects what the user has typed.
        If dw_1.AcceptText() = False Then Exit Sub
        ln_row = dw_1.CurrentRow
        ' Beeps and does nothing when no row is current.
        If ln_row <= 0 Then
            Beep()
            Exit Sub
        End If

        dw_1.ScrollToRow(ln_row)
        ' The status is captured before DeleteRow, because it decides both the prompt and the save
        ' that follows.
        le_status = dw_1.GetRowStatus(ln_row, Sybase.DataWindow.DataBuffer.Primary)
        ' A never-edited blank row (status New) is dropped silently. Every other status, including
        ' typed-but-unsaved rows, gets a Yes/No prompt that defaults to No.
        If le_status <> Sybase.DataWindow.RowStatus.[New] Then
            ' 選択された行を１行削除する
            dw_1.SelectRow(0, False)
            ' Highlights just this row, so the prompt can refer to the highlighted row.
            dw_1.SelectRow(ln_row, True)
            idlg_result = MessageBox.Show( _
            "反転表示されている行を削除します。よろしいですか？", _
            "削除の確認", MessageBoxButtons.YesNo, _
            MessageBoxIcon.Question, _
            MessageBoxDefaultButton.Button2)
            ' The highlight is removed whatever the answer is.
            dw_1.SelectRow(ln_row, False)
            If idlg_result = DialogResult.No Then Exit Sub
        End If
        '削除]品種の行を更新]
        dw_1.DeleteRow(ln_row)
        ' Keeps at least one row in the grid after the last row is deleted.
        If dw_1.RowCount <= 0 Then
            dw_1.InsertRow(0)
        End If

        ' Only rows that came from the database (DataModified or NotModified) need a database
        ' delete, so only they trigger an immediate save.
        Select Case le_status
            Case Sybase.DataWindow.RowStatus.DataModified, Sybase.DataWindow.RowStatus.NotModified
                ue_hinmei_update()
        End Select

        ' Reloads dw_2 and dw_3, because the current dw_1 row has changed.
        ue_hinsyu_syohin_retrieve()

    End Sub


    '分類更新]確認処理]
    Public Function ue_hinmei_preupdate() As Boolean

        ' Prepares dw_1 rows for saving. Untouched blank rows are removed, required columns are
        ' checked, and timestamps are stamped. Returns False at the first row that fails
        ' f_Check_Required.
        Dim ln_row, ln_count As Integer
        Dim ldt_dateTime As DateTime
        ln_row = 1
        ' One time value is taken for the whole pass, so every row saved together gets the same
        ' timestamp.
        ldt_dateTime = DateTime.Now
        ln_count = dw_1.RowCount     '??データウィンドウの行数]

        ' Removing a row shifts the later rows up, so the index is stepped back and the count
        ' reduced. For example, with 3 rows where row 2 is New: row 2 is deleted, the count
        ' becomes 2, ln_row goes back to 1 and then forward to 2, and the old row 3 is checked
        ' next.
        While ln_row <= ln_count
            Select Case dw_1.GetRowStatus(ln_row, Sybase.DataWindow.DataBuffer.Primary)
                Case Sybase.DataWindow.RowStatus.[New]
                    dw_1.DeleteRow(ln_row)
                    ln_count = ln_count - 1
                    ln_row = ln_row - 1
                Case Sybase.DataWindow.RowStatus.NewModified
                    ' New rows get both the registration and update timestamps. Changed existing
                    ' rows get only koshin_dt.
                    If f_Check_Required(dw_1, ln_row) = False Then
                        Return False
                    End If
                    dw_1.SetItemDateTime(ln_row, "toroku_dt", ldt_dateTime)
                    dw_1.SetItemDateTime(ln_row, "koshin_dt", ldt_dateTime)
                Case Sybase.DataWindow.RowStatus.DataModified
                    If f_Check_Required(dw_1, ln_row) = False Then
                        Return False
                    End If
                    dw_1.SetItemDateTime(ln_row, "koshin_dt", ldt_dateTime)
            End Select
            ln_row = ln_row + 1
        End While

        Return True

    End Function

    '分類更新処理]
    Public Function ue_hinmei_update() As Boolean

        ' Saves dw_1 and returns True only after a successful commit. A failed AcceptText exits
        ' with the default False.
        If dw_1.AcceptText() = False Then Exit Function
        Dim ln_count As Integer
        ' Deleted rows count as pending work too, so a save with only deletions still runs.
        ln_count = dw_1.ModifiedCount + dw_1.DeletedCount
        If ln_count > 0 Then
            '分類確認カラム処理 
            If ue_hinmei_preupdate() = True Then
                ' Save, commit, then reset the row flags. If a step fails, the flags are still
                ' set, so the same changes can be saved again.
                Try
                    ' The first argument accepts pending text. The second keeps the update flags
                    ' set until after Commit, so they are cleared only by ResetUpdateStatus on
                    ' success.
                    dw_1.UpdateData(True, False)
                    SQLCA.Commit()
                    ' Clears the row statuses so that a later call does not resend these changes.
                    ' sWaitTime(1000) is called after this.
                    dw_1.ResetUpdateStatus()
                    Call sWaitTime(1000)
                Catch ex As Sybase.DataWindow.DbErrorException
                    MessageBox.Show(ex.SqlErrorText & vbCrLf & _
                    "データベースは更新されませんでした。" _
                    , "データベース エラー 品名" _
                    , MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' A database error shows the server text and rolls back the transaction.
                    SQLCA.Rollback()
                    Return False
                Catch ex As Exception
                    ' For any other exception, only the message is shown here.
                    MessageBox.Show(ex.ToString & vbCrLf & _
                   "データベースは更新されませんでした。" _
                   , "予期しない例外 品名" _
                   , MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End Try
            Else
                Return False
            End If
        Else
            ' Returns False when there is nothing to save, so callers cannot tell "nothing to do"
            ' apart from a failure.
            Return False
        End If
        Return True

    End Function
    '----品種確定---------------------------------------------------------
    '品種行追加処理
    Public Sub ue_hinsyu_detail_add()
        ' Appends a blank row to dw_2 in the same way as ue_hinmei_detail_add.
        Dim ln_row As Integer
        If dw_2.AcceptText() = False Then Exit Sub

        '行挿入],カラムセット]
        ln_row = dw_2.InsertRow(0)
        dw_2.ScrollToRow(ln_row)
        dw_2.SetColumn(1)
    End Sub
    '品種行削除処理]
    Public Sub ue_hinsyu_detail_delete()
        ' Deletes the current dw_2 row using the same status rules and confirmation as the dw_1
        ' delete.
        Dim ln_row As Integer
        Dim le_status As Sybase.DataWindow.RowStatus
        Dim idlg_result As DialogResult = DialogResult.Yes

        If dw_2.AcceptText() = False Then Exit Sub
        ln_row = dw_2.CurrentRow
        If ln_row <= 0 Then
            Beep()
            Exit Sub
        End If

        dw_2.ScrollToRow(ln_row)
        le_status = dw_2.GetRowStatus(ln_row, Sybase.DataWindow.DataBuffer.Primary)
        If le_status <> Sybase.DataWindow.RowStatus.[New] Then
            ' 選択された行を１行削除する
            dw_2.SelectRow(0, False)
            dw_2.SelectRow(ln_row, True)
            idlg_result = MessageBox.Show( _
            "反転表示されている行を削除します。よろしいですか？", _
            "削除の確認", MessageBoxButtons.YesNo, _
            MessageBoxIcon.Question, _
            MessageBoxDefaultButton.Button2)
            dw_2.SelectRow(ln_row, False)
            If idlg_result = DialogResult.No Then Exit Sub
        End If
        '削除]品種の行を更新]
        dw_2.DeleteRow(ln_row)
        If dw_2.RowCount <= 0 Then
            dw_2.InsertRow(0)
        End If

        ' Only a row that came from the database is saved immediately.
        Select Case le_status
            Case Sybase.DataWindow.RowStatus.DataModified, Sybase.DataWindow.RowStatus.NotModified
                ue_hinsyu_update()

        End Select

        ' Only dw_3 depends on dw_2, so only dw_3 is reloaded.
        ue_syohin_retrieve()

    End Sub

    '品種更新]確認処理]
    Public Function ue_hinsyu_preupdate() As Boolean
        ' Validates dw_2 for saving. It requires dw_1 to be fully saved and to have a current row
        ' with an id, then applies the same clean-up and timestamp pass as dw_1, and finally
        ' stamps new rows with the dw_1 id.
        Dim ln_hinmei_id As Decimal         '分類ID]
        Dim le_status As Sybase.DataWindow.RowStatus
        Dim ln_row As Integer
        Dim ln_count As Integer
        Dim ldt_dateTime As DateTime
        Dim ln_modifycount As Long

        ln_row = 1
        ldt_dateTime = DateTime.Now
        ln_count = dw_2.RowCount        '??データウィンドウの行数]

        '??更新チェック]
        dw_1.AcceptText()
        ' Any pending edit or deletion in dw_1 blocks the save. This is because the parent id
        ' copied below must already exist in the database.
        ln_modifycount = f_Modified_and_Deleted_Count(dw_1)
        If ln_modifycount > 0 Then
            ' 分類を更新してください
            MessageBox.Show("分類を登録してから、商品を登録してください。")
            Return False
        End If
        ' 必須
        If dw_1.IsItemNull(dw_1.CurrentRow, "id") = True Then
            MessageBox.Show("分類を選択してください。", "確認")
            Return False
        End If
        ' The parent id comes from the current dw_1 row, which is the row whose children dw_2 is
        ' showing.
        ln_hinmei_id = dw_1.GetItemDecimal(dw_1.CurrentRow, "id")


        ' This loop uses the same step-back after deleting New rows as ue_hinmei_preupdate.
        While ln_row <= ln_count

            Select Case dw_2.GetRowStatus(ln_row, Sybase.DataWindow.DataBuffer.Primary)
                Case Sybase.DataWindow.RowStatus.[New]
                    dw_2.DeleteRow(ln_row)
                    ln_count = ln_count - 1
                    ln_row = ln_row - 1

                Case Sybase.DataWindow.RowStatus.NewModified
                    If f_Check_Required(dw_2, ln_row) = False Then
                        Return False
                    End If
                    ' 初めての更新の場合は登録日時と更新日時には同じ値を書きこむ]
                    dw_2.SetItemDateTime(ln_row, "toroku_dt", ldt_dateTime)
                    dw_2.SetItemDateTime(ln_row, "koshin_dt", ldt_dateTime)

                Case Sybase.DataWindow.RowStatus.DataModified
                    If f_Check_Required(dw_2, ln_row) = False Then
                        Return False
                    End If
                    dw_2.SetItemDateTime(ln_row, "koshin_dt", ldt_dateTime)

            End Select
            ln_row = ln_row + 1
        End While

        ln_row = 1
        '分類ID設定
        While ln_row <= dw_2.RowCount
            ' A second pass after the clean-up, so it covers only the surviving rows. Only
            ' inserted rows (NewModified) get hinmei_id; existing rows keep their stored parent.
            le_status = dw_2.GetRowStatus(ln_row, Sybase.DataWindow.DataBuffer.Primary)
            Select Case le_status
                Case Sybase.DataWindow.RowStatus.NewModified
                    dw_2.SetItemDecimal(ln_row, "hinmei_id", ln_hinmei_id)
            End Select
            ln_row = ln_row + 1
        End While

        Return True

    End Function

    '品種更新]
    Public Function ue_hinsyu_update() As Boolean

        ' Saves dw_2 following the same sequence and return rules as ue_hinmei_update.
        If dw_2.AcceptText() = False Then Exit Function
        Dim ln_counts As Integer
        ln_counts = dw_2.ModifiedCount + dw_2.DeletedCount
        If ln_counts > 0 Then

            '品種確認カラム処理]
            If ue_hinsyu_preupdate() = True Then
                Try
                    dw_2.UpdateData(True, False)
                    SQLCA.Commit()
                    dw_2.ResetUpdateStatus()
                    Call sWaitTime(1000)
                Catch ex As Sybase.DataWindow.DbErrorException
                    MessageBox.Show(ex.SqlErrorText & vbCrLf & _
                    "データベースは更新されませんでした。" _
                    , "データベース エラー 品種" _
                    , MessageBoxButtons.OK, MessageBoxIcon.Error)
                    SQLCA.Rollback()
                    Return False
                Catch ex As Exception
                    MessageBox.Show(ex.ToString & vbCrLf & _
                   "データベースは更新されませんでした。" _
                   , "予期しない例外 品種" _
                   , MessageBoxButtons.OK, MessageBoxIcon.Error)
                    SQLCA.Rollback()
                    Return False
                End Try

            Else
                Return False
            End If
        Else
            Return False
        End If
        Return True

    End Function
    '----商品確定-----------------------------------------------------
    '商品行追加処理]
    Public Sub ue_syohin_detail_add()
        ' Appends a blank row to dw_3 and moves the cursor to its first column.
        Dim ln_row As Integer
        If dw_3.AcceptText() = False Then Exit Sub

        '行挿入],カラムセット]


        ln_row = dw_3.InsertRow(0)
        dw_3.ScrollToRow(ln_row)
        dw_3.SetColumn(1)

    End Sub
    '商品行削除処理]

    Public Sub ue_syohin_detail_delete()
        ' Deletes the current dw_3 row under the same rules as the other grids. No reload follows,
        ' because no grid depends on dw_3.
        Dim ln_row As Integer
        Dim le_status As Sybase.DataWindow.RowStatus
        Dim idlg_result As DialogResult = DialogResult.Yes

        If dw_3.AcceptText() = False Then Exit Sub
        ln_row = dw_3.CurrentRow
        If ln_row <= 0 Then
            Beep()
            Exit Sub
        End If

        dw_3.ScrollToRow(ln_row)
        le_status = dw_3.GetRowStatus(ln_row, Sybase.DataWindow.DataBuffer.Primary)
        If le_status <> Sybase.DataWindow.RowStatus.[New] Then
            ' 選択された行を１行削除する]
            dw_3.SelectRow(0, False)
            dw_3.SelectRow(ln_row, True)
            idlg_result = MessageBox.Show( _
            "反転表示されている行を削除します。よろしいですか？", _
            "削除の確認", MessageBoxButtons.YesNo, _
            MessageBoxIcon.Question, _
            MessageBoxDefaultButton.Button2)
            dw_3.SelectRow(ln_row, False)
            If idlg_result = DialogResult.No Then Exit Sub
        End If
        '削除]品種の行を更新]
        dw_3.DeleteRow(ln_row)
        If dw_3.RowCount <= 0 Then
            dw_3.InsertRow(0)
        End If

        ' Only a row that came from the database is saved immediately.
        Select Case le_status
            Case Sybase.DataWindow.RowStatus.DataModified, Sybase.DataWindow.RowStatus.NotModified
                ue_syohin_update()
        End Select

    End Sub


    '商品更新]確認処理]
    Public Function ue_syohin_preupdate() As Boolean
        ' Validates dw_3 for saving. Both dw_1 and dw_2 must be fully saved and must have a
        ' current row with an id. New rows then receive both parent ids.
        Dim ln_hinmei_id As Decimal         '分類ID]
        Dim ln_hinsyu_id As Decimal         '品種ID]
        Dim le_status As Sybase.DataWindow.RowStatus
        Dim ln_row As Integer
        Dim ln_count As Integer
        Dim ldt_dateTime As DateTime
        Dim ln_modifycount As Long

        ln_row = 1
        ldt_dateTime = DateTime.Now
        ln_count = dw_3.RowCount        '??データウィンドウの行数]

        '??更新チェック]
        dw_1.AcceptText()
        dw_2.AcceptText()
        ' dw_1 is checked before dw_2, so an unsaved dw_1 is reported first even when both grids
        ' have pending edits.
        ln_modifycount = f_Modified_and_Deleted_Count(dw_1)
        If ln_modifycount > 0 Then
            ' 分類を更新してください
            MessageBox.Show("分類を登録してから、商品を登録してください。")
            Return False
        End If
        ' Pending dw_2 edits would leave hinsyu_id pointing at a row that is not yet stored.
        ln_modifycount = f_Modified_and_Deleted_Count(dw_2)
        If ln_modifycount > 0 Then
            ' 品種を更新してください
            MessageBox.Show("商品を登録してから、商品詳細を登録してください。")
            Return False
        End If

        ' 必須] 品名
        If dw_1.IsItemNull(dw_1.CurrentRow, "id") = True Then
            MessageBox.Show("分類を選択してください。", "確認")
            Return False
        End If
        ln_hinmei_id = dw_1.GetItemDecimal(dw_1.CurrentRow, "id")

        '必須 品種
        If dw_2.IsItemNull(dw_2.CurrentRow, "id") = True Then
            MessageBox.Show("商品を選択してください。", "確認")
            Return False
        End If
        ' Both ids are read from the current rows, matching the keys that ue_syohin_retrieve used
        ' to load dw_3.
        ln_hinsyu_id = dw_2.GetItemDecimal(dw_2.CurrentRow, "id")

        ' This loop uses the same New-row removal with step-back as the other pre-update routines.
        While ln_row <= ln_count

            '共通処理(新規行・更新行は必須と日時を設定する)]
            '----------------------------------------------------------------------------

            Select Case dw_3.GetRowStatus(ln_row, Sybase.DataWindow.DataBuffer.Primary)
                Case Sybase.DataWindow.RowStatus.[New]
                    dw_3.DeleteRow(ln_row)
                    ln_count = ln_count - 1
                    ln_row = ln_row - 1

                Case Sybase.DataWindow.RowStatus.NewModified
                    If f_Check_Required(dw_3, ln_row) = False Then
                        Return False
                    End If
                    ' 初めての更新の場合は登録日時と更新日時には同じ値を書きこむ]
                    dw_3.SetItemDateTime(ln_row, "toroku_dt", ldt_dateTime)
                    dw_3.SetItemDateTime(ln_row, "koshin_dt", ldt_dateTime)

                Case Sybase.DataWindow.RowStatus.DataModified
                    If f_Check_Required(dw_3, ln_row) = False Then
                        Return False
                    End If
                    dw_3.SetItemDateTime(ln_row, "koshin_dt", ldt_dateTime)

            End Select
            ln_row = ln_row + 1
        End While

        ln_row = 1
        ' Runs after the clean-up, so it covers only the rows that are left. Only inserted rows
        ' get the two parent ids.
        While ln_row <= dw_3.RowCount
            le_status = dw_3.GetRowStatus(ln_row, Sybase.DataWindow.DataBuffer.Primary)
            Select Case le_status
                Case Sybase.DataWindow.RowStatus.NewModified
                    dw_3.SetItemDecimal(ln_row, "hinmei_id", ln_hinmei_id)
                    dw_3.SetItemDecimal(ln_row, "hinsyu_id", ln_hinsyu_id)
            End Select
            ln_row = ln_row + 1
        End While

        Return True

    End Function

    '商品更新]
    Public Function ue_syohin_update() As Boolean

        ' Saves dw_3 following the same sequence and return rules as the other update routines.
        If dw_3.AcceptText() = False Then Exit Function
        Dim ln_count As Integer
        ln_count = dw_3.ModifiedCount + dw_3.DeletedCount
        If ln_count > 0 Then
            '品種確認カラム処理]
            If ue_syohin_preupdate() = True Then
                Try
                    dw_3.UpdateData(True, False)
                    SQLCA.Commit()
                    dw_3.ResetUpdateStatus()
                    Call sWaitTime(1000)
                Catch ex As Sybase.DataWindow.DbErrorException
                    MessageBox.Show(ex.SqlErrorText & vbCrLf & _
                    "データベースは更新されませんでした。" _
                    , "データベース エラー 商品" _
                    , MessageBoxButtons.OK, MessageBoxIcon.Error)
                    SQLCA.Rollback()
                    Return False
                Catch ex As Exception
                    MessageBox.Show(ex.ToString & vbCrLf & _
                   "データベースは更新されませんでした。" _
                   , "予期しない例外 商品" _
                   , MessageBoxButtons.OK, MessageBoxIcon.Error)
                    SQLCA.Rollback()
                    Return False
                End Try
            Else
                Return False
            End If
        Else
            Return False
        End If

        Return True

    End Function
#Region "dw_1 event"
    Private Sub dw_1_DataWindowKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dw_1.DataWindowKeyDown

        Select Case e.KeyCode

            Case Keys.F2

            Case Keys.F3

            Case Keys.F4

            Case Keys.F5

            Case Keys.F6

        End Select

    End Sub
    ''' <summary>
    ''' Selects all existing text when a cell gains focus, so typing replaces the value.
    ''' </summary>
    Private Sub dw_1_ItemFocusChanged(ByVal sender As System.Object, ByVal e As Sybase.DataWindow.ItemFocusChangedEventArgs) Handles dw_1.ItemFocusChanged

        If dw_1.CurrentEdit.Empty = False Then
            dw_1.CurrentEdit.SelectText(0, -1)
        End If

    End Sub

    ''' <summary>
    ''' Enter moves between cells. On the hinmei_name column of the last row, it appends a new row
    ''' instead.
    ''' </summary>
    Private Sub dw_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dw_1.KeyDown

        If e.KeyCode = Keys.Enter Then
            ' Only this column name triggers the append. Enter in other columns always acts as
            ' Tab.
            If dw_1.GetColumnName = "hinmei_name" Then
                If dw_1.CurrentRow = dw_1.RowCount Then
                    Dim ln_row As Integer
                    ln_row = dw_1.InsertRow(0)
                    ' The new row is scrolled into view and the grid is reset to the left edge, so
                    ' the cursor lands on column 1 of the new row.
                    dw_1.ResumeLayout(False)
                    dw_1.ScrollToRow(ln_row)
                    dw_1.SetColumn(1)
                    dw_1.Modify("DataWindow.HorizontalScrollPosition=0")
                    dw_1.ResumeLayout(True)

                    Exit Sub
                End If
            End If
            ' Enter is replaced by a Tab keystroke and marked handled, so the grid does not
            ' process Enter itself.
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
    ''' <summary>
    ''' Highlights the dw_1 panel and dims the other two, to show which grid is active.
    ''' </summary>
    Private Sub dw_1_gotfocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dw_1.GotFocus

        '各々のdw_1,dw_2,dw_3取得する場合の色変更
        ii_dwflg = 1
        Panel6.BackColor = Color.LightCyan
        Panel8.BackColor = Color.Lavender
        Panel10.BackColor = Color.Lavender

    End Sub
    ''' <summary>
    ''' Warns when a value typed into the key column already exists in another dw_1 row. Yes rejects
    ''' the value, and No keeps it anyway.
    ''' </summary>
    Private Sub dw_1_ItemChanged(ByVal sender As Object, ByVal e As Sybase.DataWindow.ItemChangedEventArgs) Handles dw_1.ItemChanged


        '一意柑キーチェック(共有処理) 
        '-------------------------------------------------------------------------------------------
        If ls_keycolumn.Count <= 0 Then Exit Sub

        Dim ln_row As Long
        Dim lt_msg As String
        Dim lt_button As DialogResult
        Dim lt_message As String
        Dim columnname As String

        '変更列名の取得
        columnname = CType(e, Sybase.DataWindow.ItemEventArgs).ColumnName

        ' Only the first registered key column is checked. FindRow searches all rows for an exact
        ' string match on the new value.
        If columnname = ls_keycolumn(0).ToString Then
            '行検索(列名、適用範囲:=変更行  dw_1.GetRow、行始め,終わり)
            ln_row = dw_1.FindRow( _
                                    ls_keycolumn(0).ToString + " = '" + e.Data + "'", 1, dw_1.RowCount)
            'キーが見つかった場合
            If ln_row > 0 Then

                ' The column's Tag text names the field in the message. Describe returns "?" when
                ' no tag is set, and then a generic word is used instead.
                lt_msg = dw_1.Describe(ls_keycolumn(0).ToString & ".Tag")
                If lt_msg = "?" Then
                    lt_msg = "値"
                End If

                lt_message = "入力された" & lt_msg & "(" & e.Data & ")は既に使用されています！" & _
                            "重複しない値を入力して下さい。"
                '重複を知らせエラー処理
                lt_button = MessageBox.Show(lt_message, "", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                If lt_button = DialogResult.Yes Then
                    ib_itemerrormsg = False
                End If
                ' Reject puts the focus back on the cell for correction. AcceptAnyway stores the
                ' duplicate value.
                Select Case lt_button

                    Case DialogResult.Yes
                        '値を訂正する
                        e.Action = Sybase.DataWindow.ItemChangedAction.Reject

                    Case DialogResult.No
                        '入力された値を見逃す
                        e.Action = Sybase.DataWindow.ItemChangedAction.AcceptAnyway

                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Decides what happens when the typed text fails validation. Non-blank text is rejected. For a
    ''' blank entry, numeric columns are set to 0.
    ''' </summary>
    Private Sub dw_1_ItemError(ByVal sender As System.Object, ByVal e As Sybase.DataWindow.ItemErrorEventArgs) Handles dw_1.ItemError

        Dim lt_column As String
        Dim lt_coltype As String
        lt_column = CType(e, Sybase.DataWindow.ItemEventArgs).ColumnName
        lt_coltype = dw_1.Describe(lt_column & ".coltype")

        ' Trim treats text made only of spaces as blank.
        If Trim(e.Data) <> "" Then
            e.Action = Sybase.DataWindow.ItemErrorAction.Reject
        Else
            '空白]
            Select Case lt_coltype
                ' For int, long and number columns, the column is set to 0 and the blank text is
                ' replaced, so the error is resolved without leaving the cell stuck.
                Case "int", "long", "number"
                    dw_1.SetItemDecimal(CType(e, Sybase.DataWindow.ItemEventArgs).RowNumber, lt_column, 0)
                    e.Action = Sybase.DataWindow.ItemErrorAction.ReplaceText
                Case Else
                    ' Matches types such as "decimal(2)" by their first seven characters. The
                    ' value is set to 0, but the action is Reject, unlike in the case above.
                    If Strings.Left(lt_coltype, 7) = "decimal" Then
                        dw_1.SetItemDecimal(CType(e, Sybase.DataWindow.ItemEventArgs).RowNumber, lt_column, 0)
                        e.Action = Sybase.DataWindow.ItemErrorAction.Reject
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Reloads the dependent grids first and then saves dw_1. Because the save commits after the
    ''' reload, dw_2 may still show rows loaded for an unsaved parent.
    ''' </summary>
    Private Sub dw_1_RowFocusChanged(ByVal sender As System.Object, ByVal e As Sybase.DataWindow.RowFocusChangedEventArgs) Handles dw_1.RowFocusChanged

        ue_hinsyu_syohin_retrieve()
        ue_hinmei_update()

    End Sub
#End Region
#Region "dw_2 event"
    ''' <summary>
    ''' Same Enter-as-Tab behaviour as dw_1, with the append triggered from the hinsyu_name column.
    ''' </summary>
    Private Sub dw_2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dw_2.KeyDown

        If e.KeyCode = Keys.Enter Then
            If dw_2.GetColumnName = "hinsyu_name" Then
                If dw_2.CurrentRow = dw_2.RowCount Then
                    Dim ln_row As Integer
                    ln_row = dw_2.InsertRow(0)
                    dw_2.ResumeLayout(False)
                    dw_2.ScrollToRow(ln_row)
                    dw_2.SetColumn(1)
                    dw_2.Modify("DataWindow.HorizontalScrollPosition=0")
                    dw_2.ResumeLayout(True)
                    Exit Sub
                End If
            End If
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
    ''' <summary>
    ''' Highlights the dw_2 panel and dims the other two.
    ''' </summary>
    Private Sub dw_2_gotfocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dw_2.GotFocus
        '各々のdw_1,dw_2,dw_3取得する場合の色変更
        ii_dwflg = 2
        Panel6.BackColor = Color.Lavender
        Panel8.BackColor = Color.LightCyan
        Panel10.BackColor = Color.Lavender

    End Sub
    ''' <summary>
    ''' Same blank and invalid entry rules as dw_1_ItemError, applied to dw_2.
    ''' </summary>
    Private Sub dw_2_ItemError(ByVal sender As System.Object, ByVal e As Sybase.DataWindow.ItemErrorEventArgs) Handles dw_2.ItemError
        Dim lt_column As String
        Dim lt_coltype As String
        lt_column = CType(e, Sybase.DataWindow.ItemEventArgs).ColumnName
        lt_coltype = dw_2.Describe(lt_column & ".coltype")

        If Trim(e.Data) <> "" Then
            e.Action = Sybase.DataWindow.ItemErrorAction.Reject
        Else
            '空白]
            Select Case lt_coltype
                Case "int", "long", "number"
                    dw_2.SetItemDecimal(CType(e, Sybase.DataWindow.ItemEventArgs).RowNumber, lt_column, 0)
                    e.Action = Sybase.DataWindow.ItemErrorAction.ReplaceText
                Case Else
                    If Strings.Left(lt_coltype, 7) = "decimal" Then
                        dw_2.SetItemDecimal(CType(e, Sybase.DataWindow.ItemEventArgs).RowNumber, lt_column, 0)
                        e.Action = Sybase.DataWindow.ItemErrorAction.Reject
                    End If
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Selects all text in the cell on entry, as in dw_1.
    ''' </summary>
    Private Sub dw_2_ItemFocusChanged(ByVal sender As System.Object, ByVal e As Sybase.DataWindow.ItemFocusChangedEventArgs) Handles dw_2.ItemFocusChanged
        If dw_2.CurrentEdit.Empty = False Then
            dw_2.CurrentEdit.SelectText(0, -1)
        End If

    End Sub


    ''' <summary>
    ''' Same duplicate-value check as dw_1_ItemChanged, searching within dw_2 rows only.
    ''' </summary>
    Private Sub dw_2_ItemChanged(ByVal sender As Object, ByVal e As Sybase.DataWindow.ItemChangedEventArgs) Handles dw_2.ItemChanged

        '一意柑キーチェック(共有処理)
        '-------------------------------------------------------------------------------------------
        If ls_keycolumn.Count <= 0 Then Exit Sub

        Dim ln_row As Long
        Dim lt_msg As String
        Dim lt_button As DialogResult
        Dim lt_message As String
        Dim columnname As String

        '変更列名の取得
        columnname = CType(e, Sybase.DataWindow.ItemEventArgs).ColumnName

        If columnname = ls_keycolumn(0).ToString Then
            '行検索(列名、適用範囲:=変更行  dw_2.GetRow、行始め,終わり)
            ln_row = dw_2.FindRow(ls_keycolumn(0).ToString + " = '" + e.Data + "'", 1, dw_2.RowCount)
            'キーが見つかった場合
            If ln_row > 0 Then
                lt_msg = dw_2.Describe(ls_keycolumn(0).ToString & ".Tag")
                If lt_msg = "?" Then
                    lt_msg = "値"
                End If

                lt_message = "入力された" & lt_msg & "(" & e.Data & ")は既に使用されています！" & _
                            "重複しない値を入力して下さい。"
                '重複を知らせエラー処理
                lt_button = MessageBox.Show(lt_message, "", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                If lt_button = DialogResult.Yes Then
                    ib_itemerrormsg = False
                End If
                Select Case lt_button

                    Case DialogResult.Yes
                        '値を訂正する
                        e.Action = Sybase.DataWindow.ItemChangedAction.Reject

                    Case DialogResult.No
                        '入力された値を見逃す
                        e.Action = Sybase.DataWindow.ItemChangedAction.AcceptAnyway

                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads dw_3 for the new dw_2 row, then saves dw_2.
    ''' </summary>
    Private Sub dw_2_RowFocusChanged(ByVal sender As System.Object, ByVal e As Sybase.DataWindow.RowFocusChangedEventArgs) Handles dw_2.RowFocusChanged

        ue_syohin_retrieve()
        ue_hinsyu_update()

    End Sub
#End Region
#Region "dw_3 event"
    ''' <summary>
    ''' Enter acts as Tab. On the last row, Enter in the last column appends a new row.
    ''' </summary>
    Private Sub dw_3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dw_3.KeyDown


        If e.KeyCode = Keys.Enter Then
            ' Here the last column is found by comparing the column number with the column count,
            ' not by a column name. For example, with 6 columns, Enter in column 6 of the last row
            ' appends a new row.
            If dw_3.GetColumnNumber = CLng(dw_3.GetProperty("DataWindow.Column.Count")) Then
                If dw_3.CurrentRow = dw_3.RowCount Then
                    Dim ln_row As Integer
                    ln_row = dw_3.InsertRow(0)
                    dw_3.ResumeLayout(False)
                    dw_3.ScrollToRow(ln_row)
                    dw_3.SetColumn(1)
                    dw_3.Modify("DataWindow.HorizontalScrollPosition=0")
                    dw_3.ResumeLayout(True)
                    Exit Sub
                End If
            End If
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
    ''----------------------------------------------------------
    Private Sub dw_3_gotfocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dw_3.GotFocus
        '各々のdw_1,dw_2,dw_3取得する場合の色変更
        ii_dwflg = 3
        ' Highlights the dw_3 panel and dims the other two.
        Panel6.BackColor = Color.Lavender
        Panel8.BackColor = Color.Lavender
        Panel10.BackColor = Color.LightCyan

    End Sub

    ''' <summary>
    ''' Same blank and invalid entry rules as the other ItemError handlers.
    ''' </summary>
    Private Sub dw_3_ItemError(ByVal sender As System.Object, ByVal e As Sybase.DataWindow.ItemErrorEventArgs) Handles dw_3.ItemError
        Dim lt_column As String
        Dim lt_coltype As String
        lt_column = CType(e, Sybase.DataWindow.ItemEventArgs).ColumnName
        lt_coltype = dw_3.Describe(lt_column & ".coltype")

        If Trim(e.Data) <> "" Then
            e.Action = Sybase.DataWindow.ItemErrorAction.Reject
        Else
            '空白]
            Select Case lt_coltype
                Case "int", "long", "number"
                    dw_3.SetItemDecimal(CType(e, Sybase.DataWindow.ItemEventArgs).RowNumber, lt_column, 0)
                    e.Action = Sybase.DataWindow.ItemErrorAction.ReplaceText
                Case Else
                    If Strings.Left(lt_coltype, 7) = "decimal" Then
                        dw_3.SetItemDecimal(CType(e, Sybase.DataWindow.ItemEventArgs).RowNumber, lt_column, 0)
                        e.Action = Sybase.DataWindow.ItemErrorAction.Reject
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Selects all text in the cell on entry.
    ''' </summary>
    Private Sub dw_3_ItemFocusChanged(ByVal sender As System.Object, ByVal e As Sybase.DataWindow.ItemFocusChangedEventArgs) Handles dw_3.ItemFocusChanged
        If dw_3.CurrentEdit.Empty = False Then
            dw_3.CurrentEdit.SelectText(0, -1)
        End If

    End Sub

    ''' <summary>
    ''' Same duplicate-value check, searching within dw_3 rows only.
    ''' </summary>
    Private Sub dw_3_ItemChanged(ByVal sender As Object, ByVal e As Sybase.DataWindow.ItemChangedEventArgs) Handles dw_3.ItemChanged

        '一意柑キーチェック(共有処理)
        '-------------------------------------------------------------------------------------------
        If ls_keycolumn.Count <= 0 Then Exit Sub

        Dim ln_row As Long
        Dim lt_msg As String
        Dim lt_button As DialogResult
        Dim lt_message As String
        Dim columnname As String

        '変更列名の取得
        columnname = CType(e, Sybase.DataWindow.ItemEventArgs).ColumnName

        If columnname = ls_keycolumn(0).ToString Then
            '行検索(列名、適用範囲:=変更行  dw_3.GetRow、行始め,終わり)
            ln_row = dw_3.FindRow( _
                                    ls_keycolumn(0).ToString + " = '" + e.Data + "'", 1, dw_3.RowCount)
            'キーが見つかった場合
            If ln_row > 0 Then
                lt_msg = dw_3.Describe(ls_keycolumn(0).ToString & ".Tag")
                If lt_msg = "?" Then
                    lt_msg = "値"
                End If

                lt_message = "入力された" & lt_msg & "(" & e.Data & ")は既に使用されています！" & _
                            "重複しない値を入力して下さい。"
                '重複を知らせエラー処理
                lt_button = MessageBox.Show(lt_message, "", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                If lt_button = DialogResult.Yes Then
                    ib_itemerrormsg = False
                End If
                Select Case lt_button

                    Case DialogResult.Yes
                        '値を訂正する
                        e.Action = Sybase.DataWindow.ItemChangedAction.Reject

                    Case DialogResult.No
                        '入力された値を見逃す
                        e.Action = Sybase.DataWindow.ItemChangedAction.AcceptAnyway

                End Select
            End If
        End If
    End Sub

    Private Sub dw_3_RowFocusChanged(ByVal sender As System.Object, ByVal e As Sybase.DataWindow.RowFocusChangedEventArgs) Handles dw_3.RowFocusChanged

        ' dw_3 has no dependent grid, so leaving a row only triggers a save of dw_3.
        ue_syohin_update()
    End Sub
#End Region

End Class
