' Drives the history grid dw_3 of the main form, together with two stored-procedure helpers on
' theConnection and an option-driven default for the search radio buttons. Grid edits are checked
' in ItemError and ItemChanged, and quantity or price edits recompute the line amount through
' wf_calc_amount. Saving runs in a fixed order: ue_update accepts pending text, ue_preupdate
' validates and stamps each row, then the DataWindow is updated, committed and its flags reset.
' cb_kiroku_view stores its period condition in the shared field is_filter, and cb_kiroku_sibori
' ANDs its own condition onto that stored value. Product choice goes through the lookup dialog and
' writes name, ids and price back into slot 1 or 2 of the current row.
Imports System.Data.OleDb

Partial Public Class w_main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when an entered value fails validation. Non-blank bad input keeps the standard prompt.
    ''' A blank entry in an int, long or number column is replaced by 0 and accepted, so clearing a
    ''' quantity stores 0. For a decimal column, 0 is set but the prompt is still shown.
    ''' </summary>
    Private Sub dw_3_ItemError(ByVal sender As Object, ByVal e As Sybase.DataWindow.ItemErrorEventArgs) Handles dw_3.ItemError
        Dim col_name As String
        Dim col_type As String
        col_name = e.ColumnName
        col_type = dw_3.Describe(col_name & ".coltype")
        If Not Trim(e.Data) = "" Then
            e.Action = Sybase.DataWindow.ItemErrorAction.ShowPrompt
        Else
            Select Case col_type
                Case "int", "long", "number"
                    dw_3.SetItemDecimal(e.RowNumber, col_name, 0)
                    e.Action = Sybase.DataWindow.ItemErrorAction.AcceptText
                Case Else
                    ' Describe reports decimal columns with their precision attached, so only the
                    ' leading seven characters are compared.
                    If col_type.Substring(0, 7) = "decimal" Then
                        dw_3.SetItemDecimal(e.RowNumber, col_name, 0)
                        e.Action = Sybase.DataWindow.ItemErrorAction.ShowPrompt
                    End If
            End Select
        End If
    End Sub

    Private Sub dw_3_ItemChanged(ByVal sender As Object, ByVal e As Sybase.DataWindow.ItemChangedEventArgs) Handles dw_3.ItemChanged
        Dim col_name As String
        col_name = e.ColumnName
        Select Case col_name
            Case "uketuke_dt"
                If Not e.Data = Nothing Then
                    ' Only the first ten characters, the date part, are parsed. A date earlier
                    ' than gdt_1900 is rejected, which keeps the previous value in the cell.
                    If gdt_1900 > DateTime.Parse(e.Data.Substring(0, 10)) Then
                        MessageBox.Show("受付日の入力が間違っています。", "確認")
                        e.Action = Sybase.DataWindow.ItemChangedAction.Reject
                    End If
                End If
            Case "hasou_dt"
                If Not e.Data = Nothing Then
                    If gdt_1900 > DateTime.Parse(e.Data.Substring(0, 10)) Then
                        MessageBox.Show("発送日の入力が間違っています。", "確認")
                        e.Action = Sybase.DataWindow.ItemChangedAction.Reject
                    End If
                End If
            Case "kibou_dt"
                If Not e.Data = Nothing Then
                    If gdt_1900 > DateTime.Parse(e.Data.Substring(0, 10)) Then
                        MessageBox.Show("配達希望日の入力が間違っています。", "確認")
                        e.Action = Sybase.DataWindow.ItemChangedAction.Reject
                    End If
                End If
            ' Editing quantity or unit price of slot 1 or 2 recomputes only that slot's amount
            ' column.
            Case "syohin_su1", "syohin_tanka1"
                wf_calc_amount(e.RowNumber, "1")
            Case "syohin_su2", "syohin_tanka2"
                wf_calc_amount(e.RowNumber, "2")
        End Select
    End Sub

    ''' <summary>
    ''' Prepares every primary-buffer row before saving and returns False at the first modified row
    ''' that fails f_Check_Required. Rows handled before that failure keep their truncated dates and
    ''' stamps. Untouched inserted rows are removed, and all stamps share one timestamp captured at
    ''' the start.
    ''' </summary>
    Function ue_preupdate() As Boolean
        Dim i, lc_rowcount As Integer
        Dim lc_stat As Sybase.DataWindow.RowStatus
        Dim timeSys As DateTime
        timeSys = DateTime.Now
        ' The index is managed by hand because deleting a row shrinks the count and shifts later
        ' rows up.
        i = 1 : lc_rowcount = dw_3.RowCount
        Do While (i <= lc_rowcount)
            lc_stat = dw_3.GetRowStatus(i, Sybase.DataWindow.DataBuffer.Primary) 'ROW状態取得
            Select Case lc_stat
                Case Sybase.DataWindow.RowStatus.DataModified
                    '更新行
                    If Not f_Check_Required(dw_3, i) Then
                        ' Returning here stops ue_update before anything reaches the database.
                        Return False
                    End If
                    If Not dw_3.IsItemNull(i, "uketuke_dt") Then
                        ' Keeps only the date part, dropping any time of day. This lets the
                        ' between filters in cb_kiroku_view match rows on their end date.
                        dw_3.SetItemDateTime(i, "uketuke_dt", Convert.ToDateTime(dw_3.GetItemDateTime(i, "uketuke_dt").Date))
                    End If
                    If Not dw_3.IsItemNull(i, "hasou_dt") Then
                        dw_3.SetItemDateTime(i, "hasou_dt", Convert.ToDateTime(dw_3.GetItemDateTime(i, "hasou_dt").Date))
                    End If
                    If Not dw_3.IsItemNull(i, "kibou_dt") Then
                        dw_3.SetItemDateTime(i, "kibou_dt", Convert.ToDateTime(dw_3.GetItemDateTime(i, "kibou_dt").Date))
                    End If
                    ' Updated rows get only the update stamp; the registration stamp stays as
                    ' loaded.
                    dw_3.SetItemDateTime(i, "koshin_dt", timeSys)
                Case Sybase.DataWindow.RowStatus.New
                    ' A row inserted but never edited is dropped. Decrementing both counters makes
                    ' the next pass re-examine position i, which now holds the following row.
                    dw_3.DeleteRow(i)
                    lc_rowcount = lc_rowcount - 1
                    i = i - 1
                Case Sybase.DataWindow.RowStatus.NewModified
                    '新規行
                    If Not f_Check_Required(dw_3, i) Then
                        Return False
                    End If
                    If Not dw_3.IsItemNull(i, "uketuke_dt") Then
                        dw_3.SetItemDateTime(i, "uketuke_dt", Convert.ToDateTime(dw_3.GetItemDateTime(i, "uketuke_dt").Date))
                    End If
                    If Not dw_3.IsItemNull(i, "hasou_dt") Then
                        dw_3.SetItemDateTime(i, "hasou_dt", Convert.ToDateTime(dw_3.GetItemDateTime(i, "hasou_dt").Date))
                    End If
                    If Not dw_3.IsItemNull(i, "kibou_dt") Then
                        dw_3.SetItemDateTime(i, "kibou_dt", Convert.ToDateTime(dw_3.GetItemDateTime(i, "kibou_dt").Date))
                    End If
                    ' Only newly entered rows receive the registration stamp.
                    dw_3.SetItemDateTime(i, "toroku_dt", timeSys)
                    dw_3.SetItemDateTime(i, "koshin_dt", timeSys)
                Case Sybase.DataWindow.RowStatus.NotModified
            End Select
            i = i + 1
        Loop
        Return True

    End Function
    ''' <summary>
    ''' Saves dw_3 and returns True only when rows were written and committed. It returns False when
    ''' text cannot be accepted, nothing changed, preupdate fails, or the update throws.
    ''' </summary>
    Function ue_update() As Boolean
        Dim modCnt As Integer
        Dim lmsgstr As String
        If Not dw_3.AcceptText() Then
            Return False
        End If
        ' Deleted rows count as changes too, so a deletion alone is enough to trigger a save.
        modCnt = dw_3.ModifiedCount + dw_3.DeletedCount
        If modCnt > 0 Then
            If ue_preupdate() Then
                Try
                    ' The second argument leaves the row flags set. They are cleared by
                    ' ResetUpdateStatus only after Commit succeeds, so a rollback leaves the rows
                    ' still marked as changed for another attempt.
                    dw_3.UpdateData(True, False) 'データストア更新
                    'データベース更新
                    SQLCA.Commit()
                    dw_3.ResetUpdateStatus()
                    sWaitTime(1000)

                Catch e As Sybase.DataWindow.DbErrorException
                    lmsgstr = e.SqlErrorText & vbCrLf & "データベースは更新されませんでした。"
                    MessageBox.Show(lmsgstr, "データベース エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' Database errors and any other exception both roll back after the message is
                    ' shown.
                    SQLCA.Rollback()
                    Return False
                Catch ex As Exception
                    lmsgstr = ex.ToString & vbCrLf & "データベースは更新されませんでした。"
                    MessageBox.Show(lmsgstr, "予期しない例外", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    SQLCA.Rollback()
                    Return False
                End Try
            Else
                Return False
            End If
        Else
            MessageBox.Show("更新の対象となるデータはありません。", "確認")
            Return False
        End If

        Return True
    End Function
    ''' <summary>
    ''' Deletes the current row and saves at once through ue_update.
    ''' </summary>
    Sub ue_detail_delete()
        Dim ll_rowstatus As Sybase.DataWindow.RowStatus
        Dim lrtn As DialogResult = DialogResult.Yes
        If Not dw_3.AcceptText() Then
            Exit Sub
        End If
        Dim lrow As Integer
        lrow = dw_3.CurrentRow
        ' CurrentRow is 0 or less when no row is current, so there is nothing to delete.
        If lrow <= 0 Then
            Beep()
            Exit Sub
        End If
        dw_3.ScrollToRow(lrow)
        ll_rowstatus = dw_3.GetRowStatus(lrow, Sybase.DataWindow.DataBuffer.Primary)
        ' A row still in New status has no user data and is deleted without asking. Any other row
        ' is highlighted for the confirmation, then unhighlighted before the answer is checked.
        If ll_rowstatus <> Sybase.DataWindow.RowStatus.New Then
            dw_3.SelectRow(0, False)
            dw_3.SelectRow(lrow, True)
            ' The second button, No, is the default, so pressing Enter cancels the deletion.
            lrtn = MessageBox.Show("反転表示されている行を削除します。よろしいですか？", "削除の確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            dw_3.SelectRow(lrow, False)
            If lrtn = DialogResult.No Then
                Exit Sub
            End If
        End If
        dw_3.DeleteRow(lrow)
        ' The removal is written to the database immediately, not left pending.
        Me.ue_update()
    End Sub
    ''' <summary>
    ''' Opens the product lookup for slot kbn ("1" or "2") of the current row and writes the chosen
    ''' product back.
    ''' </summary>
    Private Sub syohin_select_kiroku(ByVal kbn As String)
        Dim lc_check As Boolean
        Dim w As w_lookup_syohin
        Dim syohin_name As String
        Dim syo_id1, syo_id2, syo_id3 As Long
        Dim tanka As Long
        Dim arow As Integer
        arow = dw_3.CurrentRow
        If dw_3.RowCount <= 0 Then
            Exit Sub
        End If
        ' With no product id, the dialog opens in selection mode with zero ids. Otherwise ib_ret
        ' is True and the three current ids are passed so the dialog can start from them.
        If dw_3.IsItemNull(arow, "hinmei_id" & kbn) Then
            'Select Item
            lc_check = False
        Else
            lc_check = True
            syo_id1 = Convert.ToInt64(dw_3.GetItemDouble(arow, "hinmei_id" & kbn))
            syo_id2 = Convert.ToInt64(dw_3.GetItemDouble(arow, "hinsyu_id" & kbn))
            syo_id3 = Convert.ToInt64(dw_3.GetItemDouble(arow, "syohin_id" & kbn))
        End If
        w = New w_lookup_syohin

        w.ib_ret = lc_check

        w.ii_id1 = syo_id1
        w.ii_id2 = syo_id2
        w.ii_id3 = syo_id3
        w.ShowDialog()

        ' ib_rc is True only when the user confirmed a choice. The dialog is disposed on both
        ' paths after its values are read.
        If w.ib_rc Then
            syohin_name = w.is_syohin
            syo_id1 = w.ii_id1
            syo_id2 = w.ii_id2
            syo_id3 = w.ii_id3
            tanka = w.il_tanka
            w.Dispose()
            dw_3.SetItemString(arow, "syohin_name" & kbn, syohin_name)
            dw_3.SetItemDouble(arow, "hinmei_id" & kbn, syo_id1)
            dw_3.SetItemDouble(arow, "hinsyu_id" & kbn, syo_id2)
            dw_3.SetItemDouble(arow, "syohin_id" & kbn, syo_id3)
            dw_3.SetItemDouble(arow, "syohin_tanka" & kbn, tanka)
            ' A new unit price changes the amount, so it is recomputed here and focus moves to the
            ' quantity cell of the same slot.
            wf_calc_amount(arow, kbn)
            dw_3.SetColumn("syohin_su" & kbn)
            dw_3.Select()
        Else
            w.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Opens the invoice window for irai_id as a non-modal MDI child.
    ''' </summary>
    Private Sub cb_kiroku_seikyu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_kiroku_seikyu.Click
        If Not dw_3.AcceptText() Then
            Exit Sub
        End If
        Dim iRet As Integer
        Dim modCnt As Integer
        Dim w_seikyusyo As w_seikyusyo
        modCnt = dw_3.ModifiedCount + dw_3.DeletedCount
        If modCnt > 0 Then
            ' Unsaved rows would not appear on the invoice. Yes saves first; No cancels opening
            ' the invoice.
            iRet = MessageBox.Show("保存されていないデータがあります。保存しますか？" & vbCrLf & "※保存されていないデータは請求書に表示はされません。", "", MessageBoxButtons.YesNo)
            If iRet = DialogResult.Yes Then
                Me.ue_update()
            Else
                Exit Sub
            End If
        End If

        w_seikyusyo = New w_seikyusyo
        w_seikyusyo.w_title = "請求書"
        w_seikyusyo.dw_name = "d_seikyusyo"
        w_seikyusyo.dw_library = "list.pbl"
        w_seikyusyo.MdiParent = Me.MdiParent
        w_seikyusyo.irai_id = irai_id
        w_seikyusyo.wparent = Me
        ' Show is non-modal, and wparent gives the invoice window a reference back to this form.
        w_seikyusyo.Show()
    End Sub

    Private Sub cb_kiroku_upd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_kiroku_upd.Click
        Me.ue_update()
    End Sub

    Private Sub cb_kiroku_del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_kiroku_del.Click
        Me.ue_detail_delete()
    End Sub

    ''' <summary>
    ''' Narrows the grid with the search dialog's choice, layered on the period condition kept in
    ''' is_filter.
    ''' </summary>
    Private Sub cb_kiroku_sibori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_kiroku_sibori.Click
        Dim w As w_cust_siborikomi
        Dim kbn, kbn2 As String
        Dim value, tmp_filter As String
        Dim filter As String
        w = New w_cust_siborikomi
        w.ShowDialog()
        If w.ib_rc Then
            kbn = w.is_flg1
            kbn2 = w.is_flg2
            value = w.is_value
            ' An empty value becomes % and matches everything. Otherwise the escaped text is
            ' wrapped for a contains match, so "abc" becomes %abc%.
            If value = Nothing Or value = "" Then
                value = "%"
            Else
                value = "%" & dwescape(value) & "%"
            End If
            ' Code 1 searches a recipient column chosen by kbn2; 2 keeps rows with no shipping
            ' date; 3 keeps rows whose payment flag is '0'.
            Select Case kbn
                Case "1"
                    Select Case kbn2
                        Case "1"
                            filter = " todoke_name like '" & value & "'"
                        Case "2"
                            filter = " todoke_tel like '" & value & "'"
                        Case "3"
                            filter = " todoke_kana like '" & value & "'"
                        Case "4"
                            filter = " todoke_add like '" & value & "'"
                    End Select
                Case "2"        '配達未
                    filter = " isnull( hasou_dt ) "
                Case "3"        '入金未
                    filter = " nyukin_flg = '0' "
            End Select
            ' is_filter is not updated here, so a second narrowing replaces the first instead of
            ' stacking. Example: the stored " isnull( hasou_dt ) " plus code 3 gives " isnull(
            ' hasou_dt )  and  nyukin_flg = '0' ".
            If is_filter = "" Then
                tmp_filter = filter
            Else
                tmp_filter = is_filter & " and " & filter
            End If
            dw_3.SetFilter(tmp_filter)
            dw_3.Filter()
        End If
        w.Dispose()
    End Sub

    ''' <summary>
    ''' Maps the radio buttons and the checkbox to a code from 0 to 4, then filters and sorts. With
    ''' the checkbox ticked, the date-range choices become "date not set" filters.
    ''' </summary>
    Private Sub cb_kiroku_view_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_kiroku_view.Click
        Dim ii_kiroku_kbn As String
        If Me.rb_kiroku_ok.Checked = True Then
            ii_kiroku_kbn = "0"
        End If
        If Me.rb_kiroku_uke.Checked = True Then
            If Me.cb_kiroku_minyu.Checked = False Then
                ii_kiroku_kbn = "1"
            Else
                ii_kiroku_kbn = "2"
            End If
        End If
        If Me.rb_kiroku_haso.Checked = True Then
            If Me.cb_kiroku_minyu.Checked = False Then
                ii_kiroku_kbn = "3"
            Else
                ii_kiroku_kbn = "4"
            End If
        End If
        Dim st_date, ed_date As DateTime
        ' Both picker values are cut to midnight. The saved dates carry no time, so rows on the
        ' end date fall inside between.
        st_date = Convert.ToDateTime(dt_kiroku_s.Value.Date)
        ed_date = Convert.ToDateTime(dt_kiroku_e.Value.Date)
        Dim sort_str As String
        Select Case ii_kiroku_kbn
            Case "0"        '実績
                is_filter = ""
                sort_str = " uketuke_dt D, entry_kbn A, todoke_id A "
            Case "1"        '受付日
                ' The bounds are embedded as text using the current culture's DateTime format,
                ' which DataWindow's datetime() must be able to read.
                is_filter = " uketuke_dt between datetime('" & st_date.ToString & "') and datetime('" & ed_date.ToString & "')"
                sort_str = " uketuke_dt D, entry_kbn A, todoke_id A "
            Case "2"        '受付未
                is_filter = " isnull( uketuke_dt ) "
                sort_str = " entry_kbn A, todoke_id A "
            Case "3"        '発送日
                is_filter = " hasou_dt between datetime('" & st_date.ToString & "') and datetime('" & ed_date.ToString & "')"
                sort_str = " hasou_dt D, entry_kbn A, todoke_id A "
            Case "4"        '発送未
                is_filter = " isnull( hasou_dt ) "
                sort_str = " entry_kbn A, todoke_id A "
            Case Else
                is_filter = ""
                sort_str = " uketuke_dt D, entry_kbn A, todoke_id A "
        End Select
        dw_3.SetFilter(is_filter)
        dw_3.Filter()
        ' Sorting is skipped when the filter leaves no rows.
        If dw_3.RowCount > 0 Then
            dw_3.SetSort(sort_str)
            dw_3.Sort()
        End If
    End Sub

    ''' <summary>
    ''' Runs both when this button becomes checked and when it is unchecked, so the date pickers and
    ''' checkbox are disabled either way. The filter reset and sort only happen on checking, and any
    ''' exception there is ignored.
    ''' </summary>
    Private Sub rb_kiroku_ok_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_kiroku_ok.CheckedChanged
        cb_kiroku_minyu.Checked = False
        cb_kiroku_minyu.Enabled = False
        dt_kiroku_s.Enabled = False
        dt_kiroku_e.Enabled = False
        If Me.rb_kiroku_ok.Checked = True Then
            Try
                is_filter = ""
                dw_3.SetFilter("")
                dw_3.Filter()
                If dw_3.RowCount > 0 Then
                    dw_3.SetSort(" uketuke_dt D, entry_kbn A, todoke_id A ")
                    dw_3.Sort()
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Appends a discount row for the current request. InsertRow(0) adds it at the end, and the
    ''' SetItem calls make it NewModified so ue_preupdate keeps it and the next save writes it.
    ''' </summary>
    Private Sub cb_kiroku_nebiki_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_kiroku_nebiki.Click
        If Not dw_3.AcceptText() Then
            Exit Sub
        End If
        Dim lrow As Integer
        lrow = dw_3.InsertRow(0)
        dw_3.SetItemDouble(lrow, "irai_id", irai_id)
        dw_3.SetItemDateTime(lrow, "uketuke_dt", Date.Today.Date)
        dw_3.SetItemString(lrow, "entry_kbn", "2")
        dw_3.SetItemString(lrow, "todoke_name", "値引")
        dw_3.ScrollToRow(lrow)
        dw_3.SetColumn(1)
    End Sub

    ''' <summary>
    ''' Same as the discount row, but with entry_kbn "3" and a take-home label.
    ''' </summary>
    Private Sub cb_kiroku_moti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_kiroku_moti.Click
        If Not dw_3.AcceptText() Then
            Exit Sub
        End If
        Dim lrow As Integer
        lrow = dw_3.InsertRow(0)
        dw_3.SetItemDouble(lrow, "irai_id", irai_id)
        dw_3.SetItemDateTime(lrow, "uketuke_dt", Date.Today.Date)
        dw_3.SetItemString(lrow, "entry_kbn", "3")
        dw_3.SetItemString(lrow, "todoke_name", "持ち帰り")
        dw_3.ScrollToRow(lrow)
        dw_3.SetColumn(1)
    End Sub

    Private Sub cb_kiroku_syohin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_kiroku_syohin.Click
    End Sub
    ' The row's buttons b_syohin1 / b_syohin2 choose that row's product 1 or 2.
    Private Sub dw_3_ButtonClicked(ByVal sender As Object, ByVal e As Sybase.DataWindow.ButtonClickedEventArgs) Handles dw_3.ButtonClicked
        ' Setting the row first makes dw_3.CurrentRow inside syohin_select_kiroku refer to the
        ' clicked row. The last character of the button name supplies the slot, "1" or "2".
        If e.RowNumber < 1 OrElse Not dw_3.AcceptText() Then Exit Sub
        dw_3.SetRow(e.RowNumber)
        syohin_select_kiroku(Strings.Right(e.ButtonName, 1))
    End Sub
    ''' <summary>
    ''' Stores quantity times unit price in the slot's amount column; for example, 3 at 1200 gives
    ''' 3600. It does nothing if the pending edit cannot be accepted.
    ''' </summary>
    Private Sub wf_calc_amount(ByVal row As Integer, ByVal kbn As String)
        If Not dw_3.AcceptText() Then
            Exit Sub
        End If
        Dim amount, su, tanka As Double
        su = dw_3.GetItemDouble(row, "syohin_su" & kbn)
        tanka = dw_3.GetItemDouble(row, "syohin_tanka" & kbn)
        amount = su * tanka
        dw_3.SetItemDouble(row, "syohin_amount" & kbn, amount)
    End Sub

    Private Sub cb_kiroku_print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_kiroku_print.Click
        ' The AcceptText result is not checked, so printing proceeds even when the pending edit is
        ' rejected.
        dw_3.AcceptText()
        wf_prt_denpyo("2")
    End Sub

    ''' <summary>
    ''' The date range and the checkbox apply to receipt and shipping views, so both handlers enable
    ''' them.
    ''' </summary>
    Private Sub rb_kiroku_uke_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_kiroku_uke.CheckedChanged
        dt_kiroku_s.Enabled = True
        dt_kiroku_e.Enabled = True
        cb_kiroku_minyu.Enabled = True
    End Sub

    Private Sub rb_kiroku_haso_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_kiroku_haso.CheckedChanged
        dt_kiroku_s.Enabled = True
        dt_kiroku_e.Enabled = True
        cb_kiroku_minyu.Enabled = True
    End Sub
    ''' <summary>
    ''' Calls irai_todoke_del inside its own transaction. It returns False after rolling back on any
    ''' exception, and True after commit.
    ''' </summary>
    Function wf_irai_todoke_del(ByVal kbn As String, ByVal id As Long) As Boolean
        Dim cm As New OleDbCommand()
        cm.Connection = theConnection
        cm.Transaction = cm.Connection.BeginTransaction()
        cm.CommandType = CommandType.StoredProcedure
        cm.CommandText = "irai_todoke_del"
        cm.Parameters.Clear()
        ' OleDb binds parameters by position, so their order must match the procedure's parameter
        ' list.
        cm.Parameters.Add("@kbn", kbn)
        cm.Parameters.Add("@id", id)

        Try
            cm.ExecuteNonQuery()
        Catch ex As Exception
            cm.Transaction.Rollback()
            Return False
        End Try

        cm.Transaction.Commit()

        Return True
    End Function
    ''' <summary>
    ''' Presets the requester and recipient search radio pairs from the stored option code. An
    ''' unknown code selects the "all" pair, and a failed SearchKey leaves the buttons unchanged.
    ''' </summary>
    Sub wf_initialsetup()
        Dim c_o As New c_option
        Dim cust_siborokomi_kbn As String
        If Not c_o.SearchKey() Then
            Exit Sub
        End If
        cust_siborokomi_kbn = c_o.cust_siborokomi_kbn
        Select Case cust_siborokomi_kbn
            Case "1"
                rb_irainame.Checked = True : rb_todoname.Checked = True
            Case "2"
                rb_iraitel.Checked = True : rb_todotel.Checked = True
            Case "3"
                rb_iraifuri.Checked = True : rb_todohuri.Checked = True
            Case "4"
                rb_iraiadd.Checked = True : rb_todoadd.Checked = True
            Case Else
                rb_iraiall.Checked = True : rb_todoall.Checked = True
        End Select
    End Sub
    ''' <summary>
    ''' Writes the edited fields of dw_2 row row straight to the database through
    ''' rowchange_todokeupd. An out-of-range row or an empty grid does nothing.
    ''' </summary>
    Private Sub wf_todoke_rowchangupd(ByVal row As Integer)
        If row <= 0 Then Exit Sub
        If dw_2.RowCount <= 0 Then Exit Sub
        If dw_2.RowCount < row Then Exit Sub

        Dim biko As String
        Dim syohin_name1 As String
        Dim syohin_name2 As String
        Dim syo_id1 As Long
        Dim syo_id2 As Long
        Dim syohin_su1 As Long
        Dim syohin_su2 As Long
        Dim print_flg As String
        Dim print_su As Long
        ' A failed accept is ignored, so the values read below may be the last accepted ones.
        Try
            dw_2.AcceptText()
        Catch ex As Exception
        End Try

        ' Each field is read in its own Try so that one missing or null value falls back to 0 or
        ' "" without skipping the rest.
        print_flg = "0"
        Try
            syo_id1 = Convert.ToInt64(dw_2.GetItemDouble(row, "syohin_id1"))
        Catch er As Exception
            syo_id1 = 0
        End Try
        Try
            syo_id2 = Convert.ToInt64(dw_2.GetItemDouble(row, "syohin_id2"))
        Catch er As Exception
            syo_id2 = 0
        End Try
        Try
            biko = dw_2.GetItemString(row, "biko")
        Catch ex As Exception
            biko = ""
        End Try
        Try
            syohin_name1 = dw_2.GetItemString(row, "syohin_name1")
        Catch ex As Exception
            syohin_name1 = ""
        End Try
        Try
            syohin_name2 = dw_2.GetItemString(row, "syohin_name2")
        Catch ex As Exception
            syohin_name2 = ""
        End Try
        Try
            print_flg = dw_2.GetItemString(row, "print_flg")
        Catch e As Exception
            print_flg = "0"
        End Try

        Try
            ' Counts are read as decimals and converted to whole numbers for the procedure.
            print_su = Convert.ToInt64(dw_2.GetItemDecimal(row, "print_su"))
        Catch e As Exception
            print_su = 0
        End Try

        Try
            syohin_su1 = Convert.ToInt64(dw_2.GetItemDecimal(row, "syohin_su1"))
        Catch e As Exception
            syohin_su1 = 0
        End Try
        Try
            syohin_su2 = Convert.ToInt64(dw_2.GetItemDecimal(row, "syohin_su2"))
        Catch e As Exception
            syohin_su2 = 0
        End Try
        'DB更新
        Dim cm As New OleDbCommand()
        cm.Connection = theConnection
        cm.CommandType = CommandType.StoredProcedure
        cm.CommandText = "rowchange_todokeupd"

        cm.Parameters.Clear()
        ' The row id and w_flg are read without a fallback, so a failure here throws out of the
        ' method before any transaction starts.
        cm.Parameters.Add("@todoke_id", Convert.ToInt64(dw_2.GetItemDouble(row, "id")))
        cm.Parameters.Add("@syo_id1", syo_id1)
        cm.Parameters.Add("@syo_id2", syo_id2)
        cm.Parameters.Add("@biko", biko)
        cm.Parameters.Add("@syohin_name1", syohin_name1)
        cm.Parameters.Add("@syohin_name2", syohin_name2)
        cm.Parameters.Add("@w_flg", dw_2.GetItemString(row, "w_flg"))
        cm.Parameters.Add("@print_flg", print_flg)
        cm.Parameters.Add("@print_su", print_su)
        cm.Parameters.Add("@syohin_su1", syohin_su1)
        cm.Parameters.Add("@syohin_su2", syohin_su2)

        ' The update is committed only after the procedure succeeds. On failure it is rolled back
        ' and the user is told. It begins after the row is read, so a failed read leaves none open.
        cm.Transaction = cm.Connection.BeginTransaction()
        Try
            cm.ExecuteNonQuery()
        Catch ex As Exception
            cm.Transaction.Rollback()
            MessageBox.Show("行の更新に失敗しました。" & vbCrLf & ex.Message, "エラー")
            Exit Sub
        End Try
        cm.Transaction.Commit()
    End Sub
End Class
