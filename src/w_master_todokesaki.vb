Public Class w_master_todokesaki
    Inherits System.Windows.Forms.Form

    Dim ib_itemerrormsg As Boolean
    ''' <summary>
    ''' Key of the record loaded by ue_query. ue_update refreshes it from the saved row and cb_close
    ''' re-reads it, and it is passed on only when nonzero.
    ''' </summary>
    Public id As Long
    ''' <summary>
    ''' Written into the irai_id column of every newly inserted row by ue_PreUpdate; irai_name is
    ''' shown in the irainusi column after each reset.
    ''' </summary>
    Public irai_id As Long
    Public irai_name As String
    ''' <summary>
    ''' "1" on load means start with a blank row and any other value means retrieve by id; ue_new
    ''' sets it back to "1".
    ''' </summary>
    Public is_kbn As String
    Public if_main As w_main

    'ステータス 新規登録
    '         更新

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' dw_2's ButtonClicked is attached here rather than with a Handles clause; the handler
        ' copies the clicked row's zip and address into dw_1.
        AddHandler dw_2.ButtonClicked, AddressOf dw_2_ButtonClicked
    End Sub

    Private Sub w_master_syohin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Both DataWindows need the transaction before the Retrieve and InsertRow calls made below
        ' and in the lookups.
        dw_1.SetTransaction(SQLCA)
        dw_2.SetTransaction(SQLCA)

        If is_kbn = "1" Then
            ue_new()
        Else
            ue_query()
        End If
        ' ue_new already sets irainusi, so this line mainly fills it on the retrieve path, which
        ' does not.
        dw_1.SetItemString(1, "irainusi", irai_name)
    End Sub
    ''' <summary>
    ''' Only row 1 is checked. The row status decides between insert handling (required columns,
    ''' irai_id, both stamps) and update handling (required columns, koshin_dt only); a False result
    ''' stops ue_update before any write.
    ''' </summary>
    Private Function ue_PreUpdate() As Boolean
        '登録、更新データの整合性チェック

        Dim currentRow As Integer
        currentRow = 1
        ' One timestamp is taken, so on insert toroku_dt and koshin_dt get the same value.
        Dim d1 As DateTime = DateTime.Now
        Select Case dw_1.GetRowStatus(currentRow, Sybase.DataWindow.DataBuffer.Primary)
            ' A New row that the user never edited matches this empty case and falls through to
            ' return True without any check.
            Case Sybase.DataWindow.RowStatus.New
            Case Sybase.DataWindow.RowStatus.NewModified
                '---------------------------------------------
                '  データ新規時
                '---------------------------------------------
                If f_Check_Required_FreeForm(dw_1, currentRow) = False Then
                    Return (False)
                End If
                ' The Long irai_id is stored through SetItemDouble, so the column receives it as a
                ' number.
                dw_1.SetItemDouble(currentRow, "irai_id", irai_id)
                dw_1.SetItemDateTime(currentRow, "toroku_dt", d1)


                dw_1.SetItemDateTime(currentRow, "koshin_dt", d1)
            ' An existing row keeps its original toroku_dt; only koshin_dt moves forward.
            Case Sybase.DataWindow.RowStatus.DataModified
                '---------------------------------------------
                '  データ更新時
                '---------------------------------------------
                If f_Check_Required_FreeForm(dw_1, currentRow) = False Then
                    Return (False)
                End If
                dw_1.SetItemDateTime(currentRow, "koshin_dt", d1)

        End Select
        Return (True)
    End Function
    Private Sub ue_lookup()

    End Sub
    Private Sub ue_query()
        ' Loads the record whose key is id into dw_1, then puts the cursor on the second column.
        dw_1.Retrieve(Me.id)
        dw_1.SetColumn(2)
        dw_1.Select()
    End Sub
    ''' <summary>
    ''' AcceptText runs first so that an edit still in the field counts toward ModifiedCount. With
    ''' nothing changed it only shows a notice and still returns True; it returns False when
    ''' validation, the database or any other exception fails.
    ''' </summary>
    Friend Overridable Function ue_update() As Boolean
        'DataWindow集計更新
        Dim Kensu As Integer
        If dw_1.AcceptText() = False Then
            Return (False)
        End If
        Kensu = dw_1.ModifiedCount + dw_1.DeletedCount
        If Kensu > 0 Then
            If ue_PreUpdate() = True Then
                Try
                    ' The second argument leaves the update flags in place, so a failed commit
                    ' keeps the row pending. The flags are cleared by ResetUpdateStatus only after
                    ' Commit succeeds.
                    dw_1.UpdateData(True, False)
                    SQLCA.Commit()
                    dw_1.ResetUpdateStatus()
                    sWaitTime(1000)
                    ' The id column is read before ue_new wipes the row, so cb_close can still
                    ' report the saved record.
                    id = dw_1.GetItemDouble(1, "id")
                    ue_new()
                Catch excpt As Sybase.DataWindow.DbErrorException
                    MessageBox.Show(excpt.SqlErrorText & vbNewLine & _
                    "データベースは更新されませんでした。", "データベース エラー", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' Recover from the error.
                    SQLCA.[Rollback]()
                    Return (False)
                Catch excpt As Exception
                    MessageBox.Show(excpt.ToString() & vbNewLine & _
                        "データベースは更新されませんでした。", "予期しない例外", _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                    SQLCA.[Rollback]()
                    Return (False)
                End Try
            Else
                ' Validation failed. Focus returns to dw_1 and nothing is written.
                dw_1.Select()
                Return (False)
            End If
        Else
            MessageBox.Show("更新の対象となるデータはありません。", "確認")
        End If       '変更があるかどうかのエンドイフです。。
        Return (True)
    End Function
    Friend Overridable Sub ue_new()
        ' Reset empties every buffer, including deleted rows, and InsertRow(0) appends the single
        ' blank row that all other code addresses as row 1.
        dw_1.Reset()

        dw_1.InsertRow(0)
        Try
            Dim childName As Sybase.DataWindow.DataWindowChild = dw_1.GetChild("todoke_name")
            childName.Reset()
        Catch ex As Exception
        End Try
        dw_1.Select()
        ' The cursor starts on the phone column so a lookup can fill the rest of the row.
        dw_1.SetColumn("todoke_tel")
        is_kbn = "1"
        dw_1.SetItemString(1, "irainusi", irai_name)
    End Sub
    ''' <summary>
    ''' Behaviour depends on whether row 1 exists in the database. Unsaved rows are only cleared,
    ''' and stored rows are deleted and committed after a confirmation.
    ''' </summary>
    Public Sub ue_delete()

        Dim kekka As DialogResult
        Dim status As Sybase.DataWindow.RowStatus
        If dw_1.AcceptText = False Then
            Exit Sub
        End If
        status = dw_1.GetRowStatus(1, Sybase.DataWindow.DataBuffer.Primary)
        Select Case status
            Case Sybase.DataWindow.RowStatus.New, Sybase.DataWindow.RowStatus.NewModified
                ' Only a row the user has typed into asks for confirmation; an untouched New row
                ' is cleared at once.
                If status = Sybase.DataWindow.RowStatus.NewModified Then
                    kekka = MessageBox.Show("現在表示している内容を削除します。よろしいですか？", "削除の確認", _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                    If kekka = DialogResult.No Then
                        Exit Sub
                    End If
                End If
                '入力された内容を、クリアする。
                Me.dw_1.ResumeLayout(False)
                ue_new()
                Me.dw_1.ResumeLayout(True)
            Case Sybase.DataWindow.RowStatus.NotModified, Sybase.DataWindow.RowStatus.DataModified

                kekka = MessageBox.Show("現在表示しているデータをデータベースから削除します。よろしいですか？" & vbNewLine & _
                        "※１度削除したデータは元に戻すことは出来ないので注意して下さい！", "削除の確認", _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                If kekka = DialogResult.No Then
                    Exit Sub
                End If

                Me.dw_1.ResumeLayout(False)
                ' DeleteRow moves row 1 into the Delete buffer; UpdateData then issues the delete
                ' for it.
                dw_1.DeleteRow(1)
                Try
                    dw_1.UpdateData(True, False)
                    SQLCA.Commit()
                    dw_1.ResetUpdateStatus()
                    sWaitTime(1000)

                    ue_new()
                Catch excpt As Sybase.DataWindow.DbErrorException
                    MessageBox.Show(excpt.SqlErrorText & vbNewLine & _
                    "データベースは更新されませんでした。", "データベース エラー", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' Recover from the error.
                    SQLCA.[Rollback]()
                Catch excpt As Exception
                    MessageBox.Show(excpt.ToString() & vbNewLine & _
                        "データベースは更新されませんでした。", "予期しない例外", _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                    SQLCA.Rollback()
                End Try
                ' After a failed delete the flags were not reset, so the row is still in the
                ' Delete buffer; moving it back to Primary puts it on screen again. After success,
                ' ResetUpdateStatus and ue_new leave DeletedCount at 0.
                If dw_1.DeletedCount > 0 Then
                    dw_1.RowsMove(1, 1, Sybase.DataWindow.DataBuffer.Delete, dw_1, 1, Sybase.DataWindow.DataBuffer.Primary)
                End If
                Me.dw_1.ResumeLayout(True)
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

    Private Sub cb_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_close.Click
        ' After a save, row 1 is a new blank row with a null id, so the id kept by ue_update is
        ' used. A retrieved row supplies its own id.
        If dw_1.IsItemNull(1, "id") = False Then
            id = dw_1.GetItemDouble(1, "id")
        End If
        If id <> 0 Then
            if_main.todoke_retrieve(id)
        End If
        Me.Close()
    End Sub

    Private Sub cb_lookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ue_lookup()
    End Sub

    Private Sub w_base_freeform_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.F11
        End Select
    End Sub

    Private Sub cb_query_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ue_query()

    End Sub

    ''' <summary>
    ''' Searches dw_2 by zip prefix with an open address pattern. For example, zip "123" gives the
    ''' arguments "123%" and "%%"; a null zip lists every row.
    ''' </summary>
    Private Sub cb_yubin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_yubin.Click
        Dim zip, add1 As String


        dw_1.AcceptText()
        If dw_1.IsItemNull(1, "todoke_zip") = False Then
            zip = dw_1.GetItemString(1, "todoke_zip")
        Else
            zip = ""
        End If
        add1 = ""
        dw_2.Retrieve(Trim(zip) & "%", "%" & Trim(add1) & "%")
    End Sub


    Private Sub cb_gyakuhiki_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_gyakuhiki.Click
        Dim zip, add1 As String

        dw_1.AcceptText()
        If dw_1.IsItemNull(1, "todoke_add1") = False Then
            add1 = dw_1.GetItemString(1, "todoke_add1")
        Else
            add1 = ""
        End If
        zip = ""
        dw_2.Retrieve(Trim(zip) & "%", "%" & Trim(add1) & "%")
    End Sub

    Private Sub cb_tel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_tel.Click

        Dim tel As String
        ' AcceptText first, so a phone number still being typed is used; a null phone is searched
        ' as "".
        dw_1.AcceptText()
        If dw_1.IsItemNull(1, "todoke_tel") = False Then
            tel = dw_1.GetItemString(1, "todoke_tel")
        Else
            tel = ""
        End If


        wf_get_teldata(tel)
    End Sub

    Private Sub dw_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dw_1.KeyDown
        Select Case e.KeyCode()
            ' Enter (key code 13) is turned into Tab so the user moves to the next field, and
            ' Handled stops the DataWindow's own Enter handling.
            Case 13
                SendKeys.Send("{TAB}")
                e.Handled = True
                Exit Select
            Case System.Windows.Forms.Keys.F11
        End Select
    End Sub

    ''' <summary>
    ''' Non-blank invalid text shows the popup after the action. A blank entry in an int, long or
    ''' number column becomes 0 and is accepted quietly. A decimal column also gets 0, but the popup
    ''' still shows.
    ''' </summary>
    Private Sub dw_1_ItemError(ByVal sender As Object, ByVal e As Sybase.DataWindow.ItemErrorEventArgs) Handles dw_1.ItemError
        Dim ColumnName As String = e.ColumnName
        Dim type As String = dw_1.Describe(ColumnName & ".coltype")
        Dim tyusi As String
        If Trim(e.Data) <> "" Then
            e.Action = Sybase.DataWindow.ItemErrorAction.ShowPopupAfterAction
            Exit Sub
        Else
            Select Case type
                Case "int", "long", "number"
                    dw_1.SetItemDecimal(e.RowNumber, ColumnName, 0)
                    e.Action = Sybase.DataWindow.ItemErrorAction.ReplaceText
                    Exit Sub
            End Select
            ' Decimal types carry a precision suffix, so only the first 7 characters are compared;
            ' for example "decimal(2)" gives "decimal". Types shorter than 7 characters leave
            ' tyusi unset and match nothing.
            If type.Length >= 7 Then
                tyusi = type.Substring(0, 7)
            End If

            Select Case tyusi
                Case "decimal"
                    dw_1.SetItemDecimal(e.RowNumber, ColumnName, 0)
                    e.Action = Sybase.DataWindow.ItemErrorAction.ShowPopupAfterAction
                    Exit Sub
            End Select
        End If

    End Sub

    Private Sub dw_1_DataWindowKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dw_1.DataWindowKeyDown
        Select Case e.KeyCode()

            Case System.Windows.Forms.Keys.F11
        End Select
    End Sub

    Private Sub dw_1_ItemFocusChanged(ByVal sender As Object, ByVal e As Sybase.DataWindow.ItemFocusChangedEventArgs) Handles dw_1.ItemFocusChanged
        ' Selecting the whole text lets typing replace the old value. Empty fields are left alone.
        If dw_1.CurrentEdit.Empty = False Then
            dw_1.CurrentEdit.SelectText(0, -1)
        End If
    End Sub

    Private Sub dw_1_ItemChanged(ByVal sender As Object, ByVal e As Sybase.DataWindow.ItemChangedEventArgs) Handles dw_1.ItemChanged
        Dim childName As Sybase.DataWindow.DataWindowChild
        dw_1.AcceptText()
        Dim add1 As String, add2 As String, add3 As String, name1 As String, name2 As String, zip As String
        Dim mycnt As Long
        ' The branch follows the column that has focus after AcceptText has committed the new
        ' value.
        Select Case dw_1.GetColumnName
            Case "todoke_name"
                Try
                    childName = dw_1.GetChild("todoke_name")
                Catch ex As Exception
                    Exit Sub
                End Try
                If childName.RowCount <= 0 Then
                    Exit Sub
                End If

                name1 = childName.GetItemString(childName.CurrentRow, "name1")
                name2 = childName.GetItemString(childName.CurrentRow, "name2")
                zip = childName.GetItemString(childName.CurrentRow, "zip")
                add1 = childName.GetItemString(childName.CurrentRow, "add1")
                add2 = childName.GetItemString(childName.CurrentRow, "add2")
                add3 = childName.GetItemString(childName.CurrentRow, "add3")
                dw_1.SetItemString(1, "todoke_name", name1)
                dw_1.SetItemString(1, "todoke_name2", name2)
                dw_1.SetItemString(1, "todoke_zip", zip)
                dw_1.SetItemString(1, "todoke_add1", add1 & add2)
                dw_1.SetItemString(1, "todoke_add2", add3)
            Case "todoke_tel"
                ' e.Data holds the typed number, and it drives a full phone lookup.
                e.Action = Sybase.DataWindow.ItemChangedAction.ReplaceText
                wf_get_teldata(e.Data)
            Case "todoke_zip"
                Dim obj As GetDb
                Dim mySelect As String, ds1 As System.Data.DataSet, zip_add1 As String = "", zip_add2 As String = ""
                Dim oRow As DataRow
                Dim ken, city, town As String
                obj = New GetDb
                ' Exact zip match; single quotes in the input are doubled before they go into the
                ' SQL text.
                mySelect = " SELECT zip, ken, city, town FROM m_zip where zip = '" & Replace(e.Data, "'", "''") & "'"
                ds1 = obj.GetDataSet(mySelect, "m_zip")
                mycnt = ds1.Tables(0).Rows.Count
                If mycnt = 1 Then
                    For Each oRow In ds1.Tables(0).Rows
                        ' In VB, a string compared with Nothing is compared with "", so empty
                        ' columns are skipped and never added to the address.
                        If oRow("ken").ToString() <> Nothing Then
                            ken = oRow("ken").ToString()
                        End If
                        If oRow("city").ToString() <> Nothing Then
                            city = oRow("city").ToString()
                        End If
                        If oRow("town").ToString() <> Nothing Then
                            town = oRow("town").ToString()
                        End If
                    Next
                    If ken <> Nothing Then
                        zip_add1 = ken
                    End If
                    If city <> Nothing Then
                        zip_add1 = zip_add1 & city
                    End If
                    dw_1.SetItemString(1, "todoke_add1", zip_add1)

                    If town <> Nothing Then
                        zip_add2 = town
                    End If
                    dw_1.SetItemString(1, "todoke_add2", zip_add2)

                ElseIf mycnt > 1 Then
                    ' Several rows share the zip, so they are listed in dw_2 to be picked by
                    ' button. zip_add1 is still "" here, so the address pattern is "%%".
                    dw_2.Retrieve(Trim(e.Data) & "%", "%" & Trim(zip_add1) & "%")
                End If
        End Select
    End Sub

    Private Sub wf_get_teldata(ByVal data As String)
        Dim i As Integer
        Dim childName As Sybase.DataWindow.DataWindowChild
        Dim retrow As Integer, mycnt As Integer
        Dim tel As String, name1 As String, name2 As String, zip As String, add1 As String, add2 As String

        Dim myTeldata As New c_teldata
        Dim myResult As DialogResult
        Try
            childName = dw_1.GetChild("todoke_name")
        Catch ex As Exception
            Exit Sub
        End Try
        ' Old candidates are removed so the dropdown holds only this search's matches.
        childName.Reset()
        mycnt = f_get_teldata(data, myTeldata)
        If mycnt <= 0 Then
            myResult = MessageBox.Show("該当データが見つかりませんでした。" & vbCrLf & "市外市内検索画面を開きますか ?", "確認", _
                                                       MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
            If myResult = DialogResult.Yes Then
                Dim my_sinai_sigai_search As New w_sinai_sigai_search
                my_sinai_sigai_search.ii_flg = 2
                ' ibl_rtn is preset to False, so closing the dialog without a choice leaves row 1
                ' unchanged.
                my_sinai_sigai_search.ibl_rtn = False
                my_sinai_sigai_search.is_tel = data
                my_sinai_sigai_search.ShowDialog()
                If my_sinai_sigai_search.ibl_rtn = False Then
                    my_sinai_sigai_search.Dispose()
                    Exit Sub
                End If
                If my_sinai_sigai_search.ibl_rtn = True Then
                    dw_1.SetItemString(1, "todoke_zip", my_sinai_sigai_search.is_zip)
                    dw_1.SetItemString(1, "todoke_add1", my_sinai_sigai_search.is_add1)
                    dw_1.SetItemString(1, "todoke_add2", my_sinai_sigai_search.is_add2)
                    dw_1.SetColumn("todoke_add2")
                End If
                my_sinai_sigai_search.Dispose()
            End If
        End If
        ' myTeldata is zero-based while child rows are one-based. The index column stores i, so
        ' the third match gets index 3 from Item(2). With mycnt at 0 or below, the loop does not
        ' run.
        For i = 1 To mycnt
            retrow = childName.InsertRow(0)
            childName.SetItemDecimal(retrow, "index", i)
            childName.SetItemString(retrow, "name1", myTeldata.Item(i - 1).Name1)
            childName.SetItemString(retrow, "name2", myTeldata.Item(i - 1).Name2)
            childName.SetItemString(retrow, "zip", myTeldata.Item(i - 1).ZipCode)
            childName.SetItemString(retrow, "add1", myTeldata.Item(i - 1).Ken)
            childName.SetItemString(retrow, "add2", myTeldata.Item(i - 1).City1 & myTeldata.Item(i - 1).City2)
            childName.SetItemString(retrow, "add3", myTeldata.Item(i - 1).Twn & myTeldata.Item(i - 1).TwnExt)
            If i = 1 Then
                tel = myTeldata.Item(i - 1).TelNo1
                name1 = myTeldata.Item(i - 1).Name1
                name2 = myTeldata.Item(i - 1).Name2
                zip = myTeldata.Item(i - 1).ZipCode
                add1 = myTeldata.Item(i - 1).Ken & myTeldata.Item(i - 1).City1 & myTeldata.Item(i - 1).City2
                add2 = myTeldata.Item(i - 1).Twn & myTeldata.Item(i - 1).TwnExt
                dw_1.SetItemString(1, "todoke_tel", tel)
                dw_1.SetItemString(1, "todoke_name", name1)
                dw_1.SetItemString(1, "todoke_name2", name2)
                dw_1.SetItemString(1, "todoke_zip", zip)
                dw_1.SetItemString(1, "todoke_add1", add1)
                dw_1.SetItemString(1, "todoke_add2", add2)
            End If

        Next i


    End Sub


    ''' <summary>
    ''' 郵便・逆引き検索一覧のボタンで、その行の郵便番号と住所を入力欄へ移す。
    ''' </summary>
    Private Sub dw_2_ButtonClicked(ByVal sender As Object, ByVal e As Sybase.DataWindow.ButtonClickedEventArgs)
        ' Clicks that do not land on a data row are ignored.
        If e.RowNumber < 1 Then Exit Sub
        dw_1.SetItemString(1, "todoke_zip", dw_2.GetItemString(e.RowNumber, "zip"))
        dw_1.SetItemString(1, "todoke_add1", dw_2.GetItemString(e.RowNumber, "ken") & dw_2.GetItemString(e.RowNumber, "city"))
        dw_1.SetItemString(1, "todoke_add2", dw_2.GetItemString(e.RowNumber, "town"))
    End Sub

End Class
