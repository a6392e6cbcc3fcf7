' Maintains one master table in an editable grid whose layout, library and window title come from
' public fields that are set before the form loads. On load, the grid is bound to its layout and
' the shared transaction, and the key columns are collected. Rows are then retrieved and a blank
' entry row is appended. Add, insert and delete change only the grid buffer; the update button
' stamps timestamps, drops untouched new rows and writes everything under one commit. The Enter
' key walks through the fields and appends a row at the end, while the item events block duplicate
' keys and blank numbers.
Option Strict On


Public Class w_master_maintenance
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' dw_name, dw_library and w_title are read only in the Load handler, so a caller must assign
    ''' them before the form is shown; an empty dw_name skips retrieval but still adds the blank
    ''' row.
    ''' </summary>
    Public dw_name As String
    Public dw_library As String
    ''' <summary>
    ''' Holds the names of key columns whose Identity property is "no", in column order, filled by
    ''' wf_InitialSetup; only the first entry is checked for duplicates in ItemChanged.
    ''' </summary>
    Dim ls_keycolumn As New System.Collections.ArrayList

    'DropDownListの値が不正な場合はエラーを発生しない
    Dim ib_itemerrormsg As Boolean


    Public w_title As String


    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。


    End Sub

    ''' <summary>
    ''' wf_InitialSetup must run first, because ue_query needs the grid already bound to its layout
    ''' and transaction.
    ''' </summary>
    Private Sub w_base_maintenance_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        wf_InitialSetup()

        'DataWindowの選択
        'DataWindow取得
        ue_query()

    End Sub

    ''' <summary>
    ''' Loads the rows and leaves the cursor on a fresh blank row, so the user can start typing at
    ''' once.
    ''' </summary>
    Private Sub ue_query()
        Dim li_row As Integer

        'DataRetrieve
        Select Case dw_name
            Case ""
            Case Else
                dw_1.Retrieve()
        End Select

        'DetailWindowのAdd行
        li_row = dw_1.InsertRow(0)
        ' InsertRow(0) appends at the end, so the new row is scrolled into view and its first
        ' column gets focus.
        dw_1.ScrollToRow(li_row)
        dw_1.SetColumn(1)
        dw_1.Select()

        'フォーカス変更
        If dw_name = "d_m_soryo" Then
            ' For the d_m_soryo layout the first cell's text is selected, so typing replaces it.
            dw_1.CurrentEdit.SelectText(0, -1)
        End If

    End Sub


    ''' <summary>
    ''' AcceptText runs first, so a pending edit that fails validation stops the add; the new row
    ''' goes to the end of the grid.
    ''' </summary>
    Public Sub ue_detail_add()
        Dim li_row As Integer

        If Not dw_1.AcceptText() Then Exit Sub

        li_row = dw_1.InsertRow(0)
        dw_1.ScrollToRow(li_row)
        dw_1.SetColumn(1)

    End Sub

    ''' <summary>
    ''' Rows with status New were never edited, so they are removed without asking; any other row is
    ''' highlighted and needs confirmation, with No as the default button.
    ''' </summary>
    Public Sub ue_detail_delete()
        Dim li_row As Integer
        Dim ldw_status As Sybase.DataWindow.RowStatus
        Dim ldr_answer As System.Windows.Forms.DialogResult

        ldr_answer = System.Windows.Forms.DialogResult.Yes

        If Not dw_1.AcceptText() Then Exit Sub

        li_row = dw_1.CurrentRow
        If li_row <= 0 Then
            Beep()
            Exit Sub
        End If

        dw_1.ScrollToRow(li_row)

        ' 現在の行を削除してよいかどうか確認する
        ldw_status = dw_1.GetRowStatus(li_row, Sybase.DataWindow.DataBuffer.Primary)
        If (ldw_status <> Sybase.DataWindow.RowStatus.New) Then

            dw_1.SelectRow(0, False)
            dw_1.SelectRow(li_row, True)
            ldr_answer = MessageBox.Show("反転表示されている行を削除します。よろしいですか？", _
            "削除の確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
            MessageBoxDefaultButton.Button2)
            dw_1.SelectRow(li_row, False)

            If ldr_answer = System.Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        ' 行を削除し、カーソルが設定されるようにする
        dw_1.DeleteRow(li_row)
        ' Deleting the only row would leave the grid empty, so a blank row is added to keep a
        ' place for the cursor.
        If dw_1.RowCount <= 0 Then dw_1.InsertRow(0)

        ' ステータスに基づいてメッセージを表示する
        Select Case ldw_status
            ' Only rows read from the database get this reminder, since their deletion waits in
            ' the delete buffer until ue_update; new or NewModified rows leave nothing to change
            ' in the database.
            Case Sybase.DataWindow.RowStatus.NotModified, _
                 Sybase.DataWindow.RowStatus.DataModified
                MessageBox.Show("削除を有効にするには、この後データベースを更新する必要があります。", _
                    "確認")
            Case Else
                ' ユーザーに知らせる必要はない
        End Select
    End Sub

    Public Sub ue_detail_insert()
        Dim li_currentrow As Integer
        Dim li_row As Integer

        If Not dw_1.AcceptText() Then Exit Sub

        li_currentrow = dw_1.CurrentRow

        ' A current row of 0 passes this check, and InsertRow(0) then appends; for a current row
        ' of 3, the new row becomes row 3 and the old one moves to 4.
        If li_currentrow < 0 Then
            Beep()
            Exit Sub
        End If

        ' The d_master_nyukin and d_master_shiharai layouts take no inserted rows.
        Select Case dw_name
            Case "d_master_nyukin"
            Case "d_master_shiharai"
            Case Else

                li_row = dw_1.InsertRow(li_currentrow)
                dw_1.ScrollToRow(li_row)
                dw_1.SetColumn(1)

        End Select

    End Sub

    ''' <summary>
    ''' Prepares every row before saving and returns False as soon as a changed row fails
    ''' f_Check_Required, leaving later rows unstamped; all stamped rows share one timestamp.
    ''' </summary>
    Public Function ue_preupdate() As Boolean
        Dim li_count As Integer
        Dim li_rowcount As Integer
        Dim ldt_datetime As DateTime

        ue_preupdate = False

        li_count = 1
        ldt_datetime = DateTime.Now
        li_rowcount = dw_1.RowCount

        While li_count <= li_rowcount
            Select Case dw_1.GetRowStatus(li_count, Sybase.DataWindow.DataBuffer.Primary)
                Case Sybase.DataWindow.RowStatus.DataModified
                    If Not f_Check_Required(dw_1, li_count) Then Exit Function
                    dw_1.SetItemDateTime(li_count, "koshin_dt", ldt_datetime)
                Case Sybase.DataWindow.RowStatus.NewModified
                    If Not f_Check_Required(dw_1, li_count) Then Exit Function
                    dw_1.SetItemDateTime(li_count, "toroku_dt", ldt_datetime)
                    dw_1.SetItemDateTime(li_count, "koshin_dt", ldt_datetime)
                ' Untouched New rows are dropped so empty entry rows are not written. The index
                ' and the count both step back, so the row that moved up is checked next: with
                ' rows 1-3 and row 2 New, row 2 is deleted, li_count returns to 2 after the
                ' increment and reads the former row 3.
                Case Sybase.DataWindow.RowStatus.New
                    dw_1.DeleteRow(li_count)
                    li_rowcount = li_rowcount - 1
                    li_count = li_count - 1
                Case Else
            End Select
            li_count = li_count + 1
        End While

        ue_preupdate = True

    End Function

    ''' <summary>
    ''' Returns True only after a commit; returns False on a failed accept, when nothing needs
    ''' saving, on a failed check, or on a database error.
    ''' </summary>
    Public Function ue_update() As Boolean
        Dim li_count As Integer

        ue_update = False

        If dw_1.AcceptText() = False Then Exit Function

        ' DeletedCount is included so that a save with only deletions still runs.
        li_count = dw_1.ModifiedCount + dw_1.DeletedCount

        'Update可能なデータの存在確認
        If li_count > 0 Then

            If ue_preupdate() Then
                Try
                    ' Update flags are not reset here; ResetUpdateStatus runs only after Commit
                    ' succeeds, so after a rollback the same changes stay pending and can be saved
                    ' again.
                    dw_1.UpdateData(True, False)
                    SQLCA.Commit()
                    dw_1.ResetUpdateStatus()
                    sWaitTime(1000)
                Catch ex As Sybase.DataWindow.DbErrorException
                    MessageBox.Show(ex.SqlErrorText & vbCrLf & _
                       "データベースは更新されませんでした。", _
                       "データベース エラー", MessageBoxButtons.OK, _
                       MessageBoxIcon.Error)
                    SQLCA.Rollback()
                    Exit Function
                Catch ex As Exception
                    MessageBox.Show(ex.ToString & vbCrLf & _
                       "データベースは更新されませんでした。", _
                       "予期しない例外", MessageBoxButtons.OK, _
                       MessageBoxIcon.Error)
                    SQLCA.Rollback()
                    Exit Function
                End Try

            Else
                Exit Function
            End If

        Else
            'Update対象データが存在しない場合
            MessageBox.Show("更新の対象となるデータはありません。", "確認")
            Exit Function
        End If

        ue_update = True

    End Function

    Private Sub cb_update_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_update.Click
        ue_update()
    End Sub

    Private Sub cb_delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_delete.Click
        ue_detail_delete()
    End Sub

    Private Sub cb_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_close.Click
        Me.Close()
    End Sub

    Private Sub w_base_maintenance_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        Select Case e.KeyCode
            Case Keys.F2

            Case Keys.F3

            Case Keys.F4

            Case Keys.F5

            Case Keys.F6

        End Select
    End Sub

    Private Sub dw_1_ItemChanged(ByVal sender As Object, ByVal e As Sybase.DataWindow.ItemChangedEventArgs) Handles dw_1.ItemChanged
        Dim ll_row As Long
        Dim li_mbb As System.Windows.Forms.DialogResult
        Dim ls_jpn_colname As String

        If ls_keycolumn.Count <= 0 Then
            Return
        End If


        If e.ColumnName = ls_keycolumn(0).ToString Then
            ' The typed value is searched across every row with FindRow, and a match at any row
            ' counts as already in use.
            ll_row = dw_1.FindRow(ls_keycolumn(0).ToString & " = '" & e.Data & "'", 1, dw_1.RowCount)
            If ll_row > 0 Then
                ' The column's Tag supplies the display name; Describe returns "?" when no tag is
                ' set, and a generic label is used instead.
                ls_jpn_colname = CStr(dw_1.Describe(ls_keycolumn(0).ToString & ".Tag"))
                If ls_jpn_colname = "?" Then
                    ls_jpn_colname = "値"
                End If
                li_mbb = MessageBox.Show("入力された" & ls_jpn_colname & "(" & CStr(e.Data) & ")は既に使用されています！" & "重複しない値を入力して下さい。", "", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                If li_mbb = System.Windows.Forms.DialogResult.Yes Then
                    ib_itemerrormsg = False
                End If
                ' Yes rejects the value and keeps focus in the cell; No rejects it but lets the
                ' user move to another field.
                Select Case li_mbb
                    Case System.Windows.Forms.DialogResult.Yes
                        e.Action = Sybase.DataWindow.ItemChangedAction.Reject
                    Case System.Windows.Forms.DialogResult.No
                        e.Action = Sybase.DataWindow.ItemChangedAction.RejectAndAllowFocusChange
                    Case Else
                End Select

            End If
        End If


    End Sub

    ''' <summary>
    ''' Runs when typed input fails validation. Non-blank input is always rejected, and blank input
    ''' in a numeric column is replaced with 0.
    ''' </summary>
    Private Sub dw_1_ItemError(ByVal sender As Object, ByVal e As Sybase.DataWindow.ItemErrorEventArgs) Handles dw_1.ItemError
        Dim ls_col_name As String
        Dim ls_col_data_type As String


        ' 値が無効であるフィールドの名前を取得する
        ls_col_name = e.ColumnName
        ls_col_data_type = CStr(dw_1.Describe(ls_col_name & ".coltype"))

        If Trim(e.Data) <> "" Then
            ' 拒否する
            e.Action = Sybase.DataWindow.ItemErrorAction.Reject
            Return
        End If

        ' NULLの種類によって様々なことをする
        Select Case ls_col_data_type
            ' int, long and number columns get 0 and focus may move on; decimal types such as
            ' "decimal(2)" get 0 but focus stays. Other types with blank input keep the default
            ' action.
            Case "int", "long", "number"
                dw_1.SetItemDecimal( _
                    e.RowNumber, ls_col_name, 0)
                e.Action = Sybase.DataWindow.ItemErrorAction.RejectAndAllowFocusChange
            Case Else
                If ls_col_data_type.StartsWith("decimal") Then
                    dw_1.SetItemDecimal(e.RowNumber, ls_col_name, 0)
                    e.Action = Sybase.DataWindow.ItemErrorAction.Reject
                End If
        End Select

    End Sub

    Private Sub dw_1_DataWindowKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Select Case e.KeyCode
            Case Keys.F2

            Case Keys.F3

            Case Keys.F4

            Case Keys.F5

            Case Keys.F6

        End Select
    End Sub


    ''' <summary>
    ''' Selecting all the text when a field is entered makes typing overwrite the existing value.
    ''' </summary>
    Private Sub dw_1_ItemFocusChanged(ByVal sender As Object, ByVal e As Sybase.DataWindow.ItemFocusChangedEventArgs) Handles dw_1.ItemFocusChanged
        If Not dw_1.CurrentEdit.Empty Then
            dw_1.CurrentEdit.SelectText(0, -1)
        End If
    End Sub

    ''' <summary>
    ''' Enter (key code 13) acts like Tab. On the last field of the last row it appends a row
    ''' instead, focuses column 1 and scrolls the grid back to the left. For d_m_soryo the last
    ''' field is the soryo column; for other layouts it is the highest column number, so column 5 of
    ''' 5 on row 3 of 3 creates row 4.
    ''' </summary>
    Private Sub dw_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dw_1.KeyDown
        Dim long_row As Integer

        If e.KeyCode = 13 Then

            Select Case dw_name
                Case "d_m_soryo"
                    If dw_1.GetColumnName = "soryo" Then
                        If dw_1.CurrentRow = dw_1.RowCount Then
                            long_row = dw_1.InsertRow(0)
                            dw_1.ResumeLayout(False)
                            dw_1.ScrollToRow(long_row)
                            dw_1.SetColumn(1)
                            dw_1.CurrentEdit.SelectText(0, -1)
                            dw_1.Modify("DataWindow.HorizontalScrollPosition=0")
                            dw_1.ResumeLayout(True)
                            Exit Sub
                        End If
                    End If
                Case Else
                    If dw_1.GetColumnNumber() = CLng(dw_1.GetProperty("DataWindow.Column.Count")) Then
                        If dw_1.CurrentRow = dw_1.RowCount Then
                            long_row = dw_1.InsertRow(0)
                            dw_1.ResumeLayout(False)
                            dw_1.ScrollToRow(long_row)
                            dw_1.SetColumn(1)
                            dw_1.Modify("DataWindow.HorizontalScrollPosition=0")
                            dw_1.ResumeLayout(True)
                            Exit Sub
                        End If
                    End If

            End Select

            ' Setting Handled after queuing Tab keeps the grid from handling Enter on its own.
            System.Windows.Forms.SendKeys.Send("{TAB}")
            e.Handled = True
            Exit Sub
        End If

        Select Case e.KeyCode
            Case Keys.F4

            Case Keys.F5

            Case Keys.F6

            Case Keys.F2

            Case Keys.F3

        End Select

    End Sub


    ''' <summary>
    ''' Binds the grid to its layout and transaction, then records key columns and prepares
    ''' drop-down columns; it runs once from the Load handler, before any retrieval.
    ''' </summary>
    Private Sub wf_InitialSetup()

        Dim li_col As Integer
        Dim ll_col_cnt As Long
        Dim ls_column_name As String
        Dim ls_key As String
        Dim ll_col As Long
        Dim ls_coltype As String

        li_col = 1

        Me.Text = w_title
        Label1.Text = "【" & w_title & "】"

        dw_1.LibraryList = dw_library
        dw_1.DataWindowObject = dw_name
        dw_1.SetTransaction(SQLCA)

        ll_col_cnt = CLng(dw_1.GetProperty("DataWindow.Column.Count"))

        For ll_col = 1 To ll_col_cnt
            ls_column_name = CStr(dw_1.Describe("#" & ll_col.ToString & ".Name"))
            ls_key = CStr(dw_1.Describe("#" & ll_col.ToString & ".Key"))
            ' A column is recorded as a key only if its Key property is "yes" and its Identity
            ' property is "no".
            If ls_key.ToLower = "yes" Then
                ls_key = CStr(dw_1.Describe("#" & ll_col.ToString & ".Identity"))
                If ls_key.ToLower = "no" Then
                    ls_keycolumn.Add(ls_column_name)
                    li_col = li_col + 1
                End If
            End If

            'プルダウンに行を追加する为の処理
            ls_coltype = CStr(dw_1.Describe("#" & ll_col.ToString & ".Edit.Style"))
            ' The edit style is checked for every column, key or not, and each drop-down column is
            ' passed to f_setblankrow.
            If ls_coltype.ToLower = "dddw" Then
                'プルダウンの値を取得
                'DDDWに空白行を追加する
                f_setblankrow(dw_1, ls_column_name)
            End If
        Next

    End Sub

End Class
