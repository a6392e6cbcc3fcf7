' Edits one record in dw_1, which is either started blank or retrieved by id depending on is_kbn,
' and saves or deletes it through SQLCA with a commit or rollback. Entering a phone number, zip
' code or address triggers a lookup. wf_get_teldata fills the irai_name drop-down child and copies
' the first match into dw_1. A zip entry queries m_zip through GetDb. dw_2 lists zip and address
' candidates, and clicking a button on one of its rows copies that row back into dw_1. The code
' works only on row 1 of dw_1, so each path relies on ue_new or ue_query having put a row there.
' On close, the current id is passed to if_main.irai_retrieve.
Imports Sybase.DataWindow
Public Class w_master_irainusi

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' dw_2_ButtonClicked has no Handles clause, so this AddHandler is its only wiring, and it
        ' must run after InitializeComponent has created dw_2.
        AddHandler dw_2.ButtonClicked, AddressOf dw_2_ButtonClicked
    End Sub

    Dim ib_itemerrormsg As Boolean
    ''' <summary>
    ''' Record key. ue_query retrieves by it, ue_update overwrites it with the saved row's id, and
    ''' cb_close passes it to if_main when it is non-zero.
    ''' </summary>
    Public id As Int64
    ''' <summary>
    ''' "1" opens a blank entry row. Any other value, including Nothing, retrieves the record for
    ''' id.
    ''' </summary>
    Public is_kbn As String
    ''' <summary>
    ''' Must be set by the caller before the close button runs with a non-zero id, because cb_close
    ''' calls it directly.
    ''' </summary>
    Public if_main As w_main

    ''' <summary>
    ''' Both DataWindows are bound to SQLCA before the first Retrieve, which ue_query or the lookup
    ''' buttons may issue.
    ''' </summary>
    Private Sub w_master_syohin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dw_1.SetTransaction(SQLCA)
        dw_2.SetTransaction(SQLCA)
        If is_kbn = "1" Then
            ue_new()
        Else
            ue_query()
        End If

    End Sub
    ''' <summary>
    ''' Checks row 1 of dw_1 only. An inserted row nobody typed into (New) passes unchecked.
    ''' DataModified gets koshin_dt, and NewModified gets both toroku_dt and koshin_dt. Any other
    ''' status falls through to True. A False result makes ue_update abort before anything is
    ''' written.
    ''' </summary>
    Private Function ue_PreUpdate() As Boolean
        Dim rs As Sybase.DataWindow.RowStatus
        Dim lrow As Integer
        Dim now_dt As DateTime

        lrow = 1
        ' One captured time, so a new row gets identical toroku_dt and koshin_dt values.
        now_dt = System.DateTime.Now
        rs = dw_1.GetRowStatus(lrow, DataBuffer.Primary)
        Select Case rs
            Case RowStatus.[New]
                '更新なし
            Case RowStatus.DataModified
                ' A failed required-field check returns before koshin_dt is stamped, leaving the
                ' row unchanged.
                If Not f_Check_Required_FreeForm(dw_1, lrow) Then
                    Return False
                End If

                '更新日付を設定
                dw_1.SetItemDateTime(lrow, "koshin_dt", now_dt)
            Case RowStatus.NewModified
                If Not f_Check_Required_FreeForm(dw_1, lrow) Then
                    Return False
                End If
                '登録日時、更新日時を設定
                dw_1.SetItemDateTime(lrow, "toroku_dt", now_dt)
                dw_1.SetItemDateTime(lrow, "koshin_dt", now_dt)
        End Select

        '入力チェック処理
        'はじめのチェックをしてNGだったらその時点で終了。
        Return True
    End Function

    Private Sub ue_lookup()

    End Sub

    ''' <summary>
    ''' If no row matches id, dw_1 is left with no rows, and the later row-1 calls have nothing to
    ''' work on.
    ''' </summary>
    Private Sub ue_query()
        dw_1.Retrieve(id)
        dw_1.SetColumn(2)
        dw_1.Select()

    End Sub

    ''' <summary>
    ''' AcceptText runs first so a value still in the edit control counts in ModifiedCount. With
    ''' nothing changed it only shows a message and returns True. A successful save commits, resets
    ''' the flags, waits through sWaitTime(1000), records the saved row's id and clears the form
    ''' with ue_new. A validation failure or database error returns False, and a database error also
    ''' rolls back.
    ''' </summary>
    Friend Overridable Function ue_update() As Boolean

        If Not dw_1.AcceptText() Then Return False
        If (dw_1.ModifiedCount + dw_1.DeletedCount) > 0 Then
            '入力チェック処理
            If ue_PreUpdate() Then
            Else
                dw_1.Select()
                Return False
            End If

            Try
                ' Flags are not reset here but only after Commit, so a failed update keeps the row
                ' pending and the user can retry.
                dw_1.UpdateData(True, False)
                SQLCA.Commit()
                dw_1.ResetUpdateStatus()

                '2005.01.26
                '数秒待たせないとDBに書き込めない？
                '連続処理でエラーになります。
                sWaitTime(1000)
                ' Read before ue_new, which discards the row. The Double from GetItemDouble is
                ' converted to the Int64 field.
                id = dw_1.GetItemDouble(1, "id")
                ue_new()
            Catch duex As DbErrorException
                MessageBox.Show(duex.SqlErrorText + vbCrLf + "データベースは更新されませんでした。", "データベース エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                SQLCA.Rollback()
                Return False
            Catch oExcept As Exception
                MessageBox.Show(oExcept.ToString() + vbCrLf + "データベースは更新されませんでした。", "予期しない例外", MessageBoxButtons.OK, MessageBoxIcon.Error)
                SQLCA.Rollback()
                Return False
            End Try
        Else
            MessageBox.Show("更新の対象となるデータはありません。", "確認")
        End If

        Return True
    End Function

    ''' <summary>
    ''' Reset drops every row and buffer without saving. InsertRow(0) appends one blank row with
    ''' status New. The irai_name child's candidate list is then cleared. GetChild throws when the
    ''' column has no drop-down child, and that case is ignored. Focus starts on irai_tel so entry
    ''' begins with the phone lookup.
    ''' </summary>
    Friend Overridable Sub ue_new()
        dw_1.Reset()
        dw_1.InsertRow(0)
        Try
            Dim dwc As DataWindowChild = dw_1.GetChild("irai_name")
            dwc.Reset()
        Catch ex As Exception

        End Try
        dw_1.Select()
        dw_1.SetColumn("irai_tel")
    End Sub

    ''' <summary>
    ''' Acts by row-1 status. A New row is simply cleared. A NewModified row asks first, then
    ''' clears, since nothing is in the database. A NotModified or DataModified row asks, deletes,
    ''' updates and commits. Any other status does nothing.
    ''' </summary>
    Public Sub ue_delete()
        Dim rs As Sybase.DataWindow.RowStatus
        Dim rcdbconfirm As System.Windows.Forms.DialogResult

        If Not dw_1.AcceptText() Then Exit Sub
        rs = dw_1.GetRowStatus(1, DataBuffer.Primary)
        Select Case rs
            Case RowStatus.[New], RowStatus.NewModified
                If rs = RowStatus.NewModified Then
                    rcdbconfirm = MessageBox.Show("現在表示している内容を削除します。よろしいですか？", "削除の確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                    If rcdbconfirm = System.Windows.Forms.DialogResult.No Then Exit Sub
                End If
                dw_1.ResumeLayout(False)
                Call ue_new()
                dw_1.ResumeLayout(True)
            Case RowStatus.NotModified, RowStatus.DataModified ' NotModified 状態- Data　Modified 状態
                rcdbconfirm = MessageBox.Show("現在表示しているデータをデータベースから削除します。よろしいですか？" & vbCrLf & _
                                              "※１度削除したデータは元に戻すことは出来ないので注意して下さい！", "削除の確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                If rcdbconfirm = System.Windows.Forms.DialogResult.No Then Exit Sub
                dw_1.ResumeLayout(False)
                ' DeleteRow moves the row into the Delete buffer, which UpdateData turns into a
                ' database delete.
                dw_1.DeleteRow(1)
                Try
                    dw_1.UpdateData(True, False)
                    SQLCA.Commit()
                    ' ue_new only runs after a successful commit. On failure the form keeps
                    ' showing the record.
                    dw_1.ResetUpdateStatus()
                    Call sWaitTime(1000)
                    Call ue_new()
                Catch duex As DbErrorException
                    MessageBox.Show(duex.SqlErrorText + vbCrLf + "データベースは更新されませんでした。", "データベース エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    SQLCA.Rollback()
                    ' The failed delete is undone on screen. Row 1 of the Delete buffer (the only
                    ' deleted row) is moved back before row 1 of the Primary buffer, so the form
                    ' shows the record again.
                    dw_1.RowsMove(1, 1, DataBuffer.Delete, dw_1, 1, DataBuffer.Primary)
                Catch oExcept As Exception
                    MessageBox.Show(oExcept.ToString() + vbCrLf + "データベースは更新されませんでした。", "予期しない例外", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    SQLCA.Rollback()
                    dw_1.RowsMove(1, 1, DataBuffer.Delete, dw_1, 1, DataBuffer.Primary)
                End Try
                dw_1.ResumeLayout(True)
        End Select

    End Sub

    Private Sub cb_new_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ue_new()
    End Sub

    Private Sub cb_update_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_update.Click
        ue_update()
    End Sub

    Private Sub cb_delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ue_delete()
    End Sub

    Private Sub cb_query_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ue_query()
    End Sub

    ''' <summary>
    ''' When row 1's id is null, as on the blank row left by ue_new, the earlier id value is kept.
    ''' For example, saving a record with id 42 leaves a blank row, and closing then passes 42 to
    ''' irai_retrieve.
    ''' </summary>
    Private Sub cb_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_close.Click
        If dw_1.IsItemNull(1, "id") = False Then
            '削除されている場合もあり
            id = dw_1.GetItemDouble(1, "id")
        End If
        If id <> 0 Then
            if_main.irai_retrieve(id)
        End If

        Me.Close()
    End Sub

    Private Sub cb_lookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ue_lookup()
    End Sub

    Private Sub w_base_freeform_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.Insert
            Case Keys.Delete
            Case Keys.Tab
        End Select

    End Sub

    Private Sub cb_query_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call ue_query()
    End Sub

    ''' <summary>
    ''' Searches dw_2 by zip prefix. addr1 is always empty here, so zip " 123 " yields the arguments
    ''' "123%" and "%%".
    ''' </summary>
    Private Sub cb_yubin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_yubin.Click

        Dim addr1 As String
        Dim data As String

        Dim ln_rc As Long

        ' Commits any typed but unaccepted zip so GetItemString sees it.
        dw_1.AcceptText()

        If dw_1.IsItemNull(1, "irai_zip") = False Then
            data = dw_1.GetItemString(1, "irai_zip")
        Else
            data = ""
        End If

        addr1 = ""           '市区町村

        ln_rc = dw_2.Retrieve(Trim(data) + "%", "%" + Trim(addr1) + "%")

    End Sub

    ''' <summary>
    ''' Reverse search by address. The zip argument is always "%", and address " abc " yields
    ''' "%abc%".
    ''' </summary>
    Private Sub cb_gyakuhiki_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_gyakuhiki.Click
        Dim keyword As String
        Dim data As String
        Dim ln_rc As Long

        dw_1.AcceptText()

        If dw_1.IsItemNull(1, "irai_add1") = False Then
            data = dw_1.GetItemString(1, "irai_add1")
        Else
            data = ""
        End If

        keyword = ""
        ln_rc = dw_2.Retrieve(Trim(keyword) + "%", "%" + Trim(data) + "%")

    End Sub

    ''' <summary>
    ''' Runs the same phone lookup as leaving irai_tel, using the committed value. A null number is
    ''' sent as "".
    ''' </summary>
    Private Sub cb_tel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_tel.Click
        Dim str_tel As String
        dw_1.AcceptText()

        If dw_1.IsItemNull(1, "irai_tel") = False Then
            str_tel = dw_1.GetItemString(1, "irai_tel")
        Else
            str_tel = ""
        End If

        '市外市内検索
        'アクセスを使い、SVから取得
        Call wf_get_teldata(str_tel)
        ' Commit the values it set so the next update sees them as entered data. ItemChanged
        ' does not do this, as AcceptText there would raise ItemChanged again.
        dw_1.AcceptText()

    End Sub

    ''' <summary>
    ''' Enter is turned into Tab so it moves to the next field. Handled = True stops the DataWindow
    ''' from also acting on Enter.
    ''' </summary>
    Private Sub dw_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dw_1.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
            Return
        End If

        Select Case e.KeyCode
            Case Keys.Insert
            Case Keys.Delete
            Case Keys.Tab
        End Select

    End Sub

    ''' <summary>
    ''' Blank input into an int, long or number column becomes 0 and focus may move on. A blank
    ''' decimal column also becomes 0, but focus stays. Any non-blank invalid text is rejected and
    ''' focus stays. Blank input into other column types keeps the default action.
    ''' </summary>
    Private Sub dw_1_ItemError(ByVal sender As Object, ByVal e As Sybase.DataWindow.ItemErrorEventArgs) Handles dw_1.ItemError
        ' コントロールの内容が解釈される前に呼び出されます

        Dim column_name As String
        Dim coltype As String

        column_name = e.ColumnName
        ' Describe returns the type text, such as "long" or "decimal(2)". The decimal case is
        ' therefore matched with StartsWith rather than in the Case list.
        coltype = dw_1.Describe(column_name & ".coltype")
        If Trim(e.Data) <> "" Then
            e.Action = ItemErrorAction.Reject
            Exit Sub
        End If
        Select Case coltype
            Case "int", "long", "number"
                dw_1.SetItemDecimal(e.RowNumber, column_name, 0)
                e.Action = ItemErrorAction.RejectAndAllowFocusChange
            Case Else
                If coltype.StartsWith("decimal") Then
                    dw_1.SetItemDecimal(e.RowNumber, column_name, 0)
                    e.Action = ItemErrorAction.Reject
                    Exit Sub
                End If
        End Select
    End Sub

    Private Sub dw_1_DataWindowKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dw_1.DataWindowKeyDown
        Select Case e.KeyCode
            Case Keys.Insert
            Case Keys.Delete
            Case Keys.Tab
        End Select
    End Sub

    ''' <summary>
    ''' Selects the current field's text when it gets focus, so typing replaces the old value.
    ''' </summary>
    Private Sub dw_1_ItemFocusChanged(ByVal sender As Object, ByVal e As Sybase.DataWindow.ItemFocusChangedEventArgs) Handles dw_1.ItemFocusChanged
        ' フォーカスが現在の編集コントロールに置かれた場合に呼び出されます
        ' 例:データウィンドウ コントロールに入力された行の現在の値を選択する

        If Not dw_1.CurrentEdit.Empty Then
            dw_1.CurrentEdit.SelectText(0, -1)
        End If
    End Sub

    ''' <summary>
    ''' Handles the column being edited. e.Data carries the new text, which is not yet in the
    ''' buffer. Picking a name copies that candidate's details, a phone number runs the phone
    ''' lookup, and a zip fills the address from m_zip or lists candidates in dw_2.
    ''' </summary>
    Private Sub dw_1_ItemChanged(ByVal sender As Object, ByVal e As Sybase.DataWindow.ItemChangedEventArgs) Handles dw_1.ItemChanged
        ' コントロールのデータが、変更された場合に呼び出されます。
        ' 例:入力されたデータが変更される

        Dim column_name As String
        Dim dw_cld As DataWindowChild
        Dim name1 As String
        Dim name2 As String
        Dim zip1 As String
        Dim add1 As String
        Dim add2 As String
        Dim add3 As String
        Dim ex As Exception

        Dim GetDb As GetDb
        Dim ds As System.Data.DataSet
        Dim cnt As Int64

        Dim strSQL As String

        Dim city As String = ""
        Dim ken As String = ""
        Dim twn As String = ""

        column_name = dw_1.GetColumnName
        Select Case column_name
            Case "irai_name"
                Try
                    dw_cld = dw_1.GetChild("irai_name")
                Catch ex
                    Exit Sub
                End Try
                ' The list is empty until a phone lookup has filled it, so a name typed without
                ' one changes nothing else.
                If dw_cld.RowCount <= 0 Then Exit Sub

                ' CurrentRow is the drop-down row chosen. add1 and add2 are joined into irai_add1
                ' because wf_get_teldata split the address as Ken in add1 and City1 & City2 in
                ' add2.
                name1 = dw_cld.GetItemString(dw_cld.CurrentRow, "name1")
                name2 = dw_cld.GetItemString(dw_cld.CurrentRow, "name2")
                zip1 = dw_cld.GetItemString(dw_cld.CurrentRow, "zip")
                add1 = dw_cld.GetItemString(dw_cld.CurrentRow, "add1")
                add2 = dw_cld.GetItemString(dw_cld.CurrentRow, "add2")
                add3 = dw_cld.GetItemString(dw_cld.CurrentRow, "add3")

                dw_1.SetItemString(1, "irai_name", name1)
                dw_1.SetItemString(1, "irai_name2", name2)
                dw_1.SetItemString(1, "irai_zip", zip1)
                dw_1.SetItemString(1, "irai_add1", add1 & add2)
                dw_1.SetItemString(1, "irai_add2", add3)
            Case "irai_tel"
                ' The typed number is stored first. irai_tel is rewritten by
                ' wf_get_teldata from the first match it finds.
                e.Action = Sybase.DataWindow.ItemChangedAction.RejectAndAllowFocusChange
                dw_1.SetItemString(1, "irai_tel", e.Data)
                '市外市内検索
                Call wf_get_teldata(e.Data)
            Case "irai_zip"

                Dim add1_line As String = ""
                Dim add2_line As String = ""

                GetDb = New GetDb()

                ' Doubling single quotes keeps a quote in the typed zip inside the SQL literal.
                ' The query requires an exact zip match.
                strSQL = " SELECT zip, ken, city, town FROM m_zip where zip = '" & Replace(e.Data, "'", "''") & "'"
                ds = GetDb.GetDataSet(strSQL, "m_zip")

                cnt = ds.Tables(0).Rows.Count
                ' Only a single match fills the address. For example, ken "A", city "B" and town
                ' "C" give irai_add1 "AB" and irai_add2 "C". With no match the fields are left as
                ' they were.
                If cnt = 1 Then
                    For Each row As DataRow In ds.Tables(0).Rows
                        ' VB string comparison treats Nothing as "", so this skips empty values,
                        ' including DBNull, whose ToString is "".
                        If row("ken").ToString() <> Nothing Then
                            ken = row("ken").ToString()
                        End If

                        If row("city").ToString() <> Nothing Then
                            city = row("city").ToString()
                        End If

                        If row("town").ToString() <> Nothing Then
                            twn = row("town").ToString()
                        End If
                    Next
                    If ken <> Nothing Then
                        add1_line = ken
                    End If
                    If city <> Nothing Then
                        add1_line = add1_line & city
                    End If
                    dw_1.SetItemString(1, "irai_add1", add1_line)

                    If twn <> Nothing Then
                        add2_line = twn
                    End If

                    dw_1.SetItemString(1, "irai_add2", add2_line)

                End If
                ' add1_line is still "" here, because it is filled only when cnt is 1. So zip
                ' "123" with three matches retrieves dw_2 with "123%" and "%%".
                If cnt > 1 Then
                    Dim ln_rc As Long

                    ln_rc = dw_2.Retrieve(Trim(e.Data) + "%", "%" + Trim(add1_line) + "%")
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Clears the irai_name candidates, then asks Search_Teldata.f_get_teldata to fill cts_data and
    ''' return a count. A count of zero or less offers the search dialog. Otherwise each match
    ''' becomes a drop-down row for later picking, and the first match is also written into row 1 of
    ''' dw_1, including irai_tel from TelNo1.
    ''' </summary>
    Private Sub wf_get_teldata(ByVal data As String)
        'アクセス参照　市外市内検索用
        Dim i As Integer
        Dim dwc As DataWindowChild
        Dim cts_data As c_teldata = New c_teldata()  '当アプリケーション独自のクラス
        Dim rtn_cnt As Integer
        Dim dwi_row As Integer

        Dim response As System.Windows.Forms.DialogResult

        Dim str_tel As String
        Dim str_name As String
        Dim str_name2 As String
        Dim str_zip As String
        Dim str_add1 As String
        Dim str_add2 As String

        Try
            dwc = dw_1.GetChild("irai_name")
        Catch ex As Exception
            Exit Sub
        End Try
        ' Cleared before the search so candidates from an earlier number never mix with the new
        ' ones.
        dwc.Reset()

        '市外市内検索
        rtn_cnt = Search_Teldata.f_get_teldata(data, cts_data)

        If rtn_cnt <= 0 Then
            response = MessageBox.Show("該当データが見つかりませんでした。" & vbCrLf & _
                                        "市外市内検索画面を開きますか ?", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If response = System.Windows.Forms.DialogResult.Yes Then
                'フォームを使って市外市内検索
                Dim w_local As w_sinai_sigai_search
                w_local = New w_sinai_sigai_search
                ' ibl_rtn is reset to False so it reads True only when the dialog sets it. is_tel
                ' carries the number being searched.
                w_local.ii_flg = 2
                w_local.ibl_rtn = False
                w_local.is_tel = data
                w_local.ShowDialog()
                If w_local.ibl_rtn = False Then
                    w_local.Dispose()
                    Exit Sub
                End If
                'OK押した場合
                If w_local.ibl_rtn = True Then
                    ' Only the zip and address come from the dialog. Focus moves to irai_add2 for
                    ' the remaining detail.
                    dw_1.SetItemString(1, "irai_zip", w_local.is_zip)
                    dw_1.SetItemString(1, "irai_add1", w_local.is_add1)
                    dw_1.SetItemString(1, "irai_add2", w_local.is_add2)
                    dw_1.SetColumn("irai_add2")
                End If
                w_local.Dispose()

            End If
        End If

        ' Does not run when rtn_cnt is zero or less. cts_data is zero-based while the loop counts
        ' from 1, so with rtn_cnt 3, rows indexed 1 to 3 come from Item(0) to Item(2).
        For i = 1 To rtn_cnt
            dwi_row = dwc.InsertRow(0)
            Call dwc.SetItemDecimal(dwi_row, "index", CType(i, Decimal))
            Call dwc.SetItemString(dwi_row, "name1", cts_data.Item(i - 1).Name1)
            Call dwc.SetItemString(dwi_row, "name2", cts_data.Item(i - 1).Name2)
            Call dwc.SetItemString(dwi_row, "zip", cts_data.Item(i - 1).ZipCode)
            Call dwc.SetItemString(dwi_row, "add1", cts_data.Item(i - 1).Ken)
            Call dwc.SetItemString(dwi_row, "add2", cts_data.Item(i - 1).City1 & cts_data.Item(i - 1).City2)
            Call dwc.SetItemString(dwi_row, "add3", cts_data.Item(i - 1).Twn & cts_data.Item(i - 1).TwnExt)
            ' Only the first match fills dw_1. The others stay in the drop-down, where picking one
            ' copies it through the irai_name branch of ItemChanged.
            If i = 1 Then
                str_name = cts_data.Item(i - 1).Name1
                str_name2 = cts_data.Item(i - 1).Name2
                str_zip = cts_data.Item(i - 1).ZipCode
                str_add1 = cts_data.Item(i - 1).Ken & cts_data.Item(i - 1).City1 & cts_data.Item(i - 1).City2
                str_add2 = cts_data.Item(i - 1).Twn & cts_data.Item(i - 1).TwnExt
                str_tel = cts_data.Item(i - 1).TelNo1

                dw_1.SetItemString(1, "irai_tel", str_tel)
                dw_1.SetItemString(1, "irai_name", str_name)
                dw_1.SetItemString(1, "irai_name2", str_name2)
                dw_1.SetItemString(1, "irai_zip", str_zip)
                dw_1.SetItemString(1, "irai_add1", str_add1)
                dw_1.SetItemString(1, "irai_add2", str_add2)
            End If
        Next

    End Sub

    ''' <summary>
    ''' 郵便・逆引き検索一覧のボタンで、その行の郵便番号と住所を入力欄へ移す。
    ''' </summary>
    Private Sub dw_2_ButtonClicked(ByVal sender As Object, ByVal e As Sybase.DataWindow.ButtonClickedEventArgs)
        ' Clicks that are not on a data row give a row number below 1 and are ignored. The address
        ' is split as in the m_zip path: ken & city into irai_add1, and town into irai_add2.
        If e.RowNumber < 1 Then Exit Sub
        dw_1.SetItemString(1, "irai_zip", dw_2.GetItemString(e.RowNumber, "zip"))
        dw_1.SetItemString(1, "irai_add1", dw_2.GetItemString(e.RowNumber, "ken") & dw_2.GetItemString(e.RowNumber, "city"))
        dw_1.SetItemString(1, "irai_add2", dw_2.GetItemString(e.RowNumber, "town"))
    End Sub

End Class
