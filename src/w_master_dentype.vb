' A maintenance window for one DataWindow-bound master table, chosen by dw_library and dw_name.
' Users add, insert, delete and save rows, and can test-print the current row. Load runs
' wf_InitialSetup, which binds the object, collects the non-identity key columns and fills the
' printer dropdown, and then ue_query retrieves. Saving goes from ue_update through ue_preupdate,
' which stamps the timestamps and drops untouched new rows, then updates, commits and resets the
' flags, rolling back on error. Row and item focus changes and printer edits reload the paper-size
' dropdown through wf_getpapersize, and ItemChanged rejects duplicate values in the first key
' column.
Option Strict Off
Imports System.Drawing.Printing
Imports Sybase.DataWindow

Public Class w_master_dentype
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Must be set before Load, because wf_InitialSetup assigns it as the DataWindowObject. An
    ''' empty value makes ue_query skip the retrieve.
    ''' </summary>
    Public dw_name As String
    Public dw_library As String
    ''' <summary>
    ''' Filled in column order by wf_InitialSetup with each column whose Key is yes and Identity is
    ''' no. Only element 0 is used, by the duplicate check in dw_1_ItemChanged.
    ''' </summary>
    Private ls_keycolumn As New ArrayList
    ''' <summary>
    ''' Set to False when the user answers Yes in the duplicate-value dialog.
    ''' </summary>
    Dim ib_itemerrormsg As Boolean
    Public w_title As String

    ''' <summary>
    ''' Setup must run first: Retrieve needs the DataWindow object and the transaction that
    ''' wf_InitialSetup assigns.
    ''' </summary>
    Private Sub w_base_maintenance_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        wf_InitialSetup()
        ue_query()
        Me.dw_1.SetRowFocusIndicator(gbm_mark)
    End Sub

    Private Sub ue_query()

        ' With no object name there is nothing bound, so the retrieve is skipped and only the
        ' focus is set.
        Select Case dw_name
            Case ""
            Case Else
                dw_1.Retrieve()
        End Select

        dw_1.SetColumn(1)
        dw_1.Select()

    End Sub

    Public Sub ue_detail_add()

        ' AcceptText pushes the pending edit through validation. If that edit is rejected, no row
        ' is added.
        If Not dw_1.AcceptText() Then Return

        Dim row As Integer

        ' Passing 0 to InsertRow appends the row after the last row.
        row = dw_1.InsertRow(0)
        dw_1.ScrollToRow(row)
        dw_1.SetColumn(1)

    End Sub

    ''' <summary>
    ''' Rows never saved (status New) are removed without asking. Any other row is highlighted and
    ''' confirmed, with No as the default button.
    ''' </summary>
    Public Sub ue_detail_delete()

        Dim status As RowStatus
        Dim response As DialogResult
        Dim row As Integer

        response = DialogResult.Yes

        If Not dw_1.AcceptText() Then Return
        row = dw_1.CurrentRow
        ' CurrentRow is 0 when no row has focus, so there is nothing to delete.
        If row <= 0 Then
            Beep()
            Return
        End If

        dw_1.ScrollToRow(row)
        status = dw_1.GetRowStatus(row, DataBuffer.Primary)
        If status <> RowStatus.New Then
            dw_1.SelectRow(0, False)
            dw_1.SelectRow(row, True)
            response = MessageBox.Show("反転表示されている行を削除します。よろしいですか？", "削除の確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            dw_1.SelectRow(row, False)
            If response = DialogResult.No Then Return
        End If

        dw_1.DeleteRow(row)

        ' Keeps at least one row in the grid so the user always has a row to type into.
        If dw_1.RowCount <= 0 Then dw_1.InsertRow(0)

        ' Only rows that came from the database need the reminder, since their removal reaches the
        ' table only after ue_update saves.
        Select Case status
            Case RowStatus.NotModified, RowStatus.DataModified
                MessageBox.Show("削除を有効にするには、この後データベースを更新する必要があります。", "確認")
        End Select

    End Sub

    ''' <summary>
    ''' InsertRow(row) puts the new row before the current one. When the current row is 0 it
    ''' appends, as ue_detail_add does.
    ''' </summary>
    Public Sub ue_detail_insert()
        Dim row As Integer

        If Not dw_1.AcceptText() Then Return
        row = dw_1.CurrentRow
        If row < 0 Then
            Beep()
            Return
        End If

        ' For these two objects, inserting in the middle is refused silently.
        Select Case dw_name
            Case "d_master_nyukin"
                Return
            Case "d_master_shiharai"
                Return
        End Select

        row = dw_1.InsertRow(row)
        dw_1.ScrollToRow(row)
        dw_1.SetColumn(1)

    End Sub

    ''' <summary>
    ''' Walks every primary-buffer row with one shared timestamp. Edited rows get koshin_dt; new
    ''' edited rows get both toroku_dt and koshin_dt. Rows inserted but never edited are deleted so
    ''' they are not saved. RowCount is re-read on each pass.
    ''' </summary>
    Public Function ue_preupdate() As Boolean

        Dim li_idx As Integer = 1
        Dim ldt_sys As DateTime

        ldt_sys = DateTime.Now

        While li_idx <= dw_1.RowCount
            Select Case dw_1.GetRowStatus(li_idx, DataBuffer.Primary)
                Case RowStatus.DataModified
                    ' A failed required check returns at once. Rows already visited keep their
                    ' stamps and deletions.
                    If Not f_Check_Required(dw_1, li_idx) Then Return False
                    dw_1.SetItemDateTime(li_idx, "koshin_dt", ldt_sys)
                Case RowStatus.NewModified
                    If Not f_Check_Required(dw_1, li_idx) Then Return False
                    dw_1.SetItemDateTime(li_idx, "toroku_dt", ldt_sys)
                    dw_1.SetItemDateTime(li_idx, "koshin_dt", ldt_sys)
                Case RowStatus.New
                    dw_1.DeleteRow(li_idx)
                    ' Steps back so the row that moves up into this index is still examined.
                    ' Example: with rows 1-3 and row 2 New, row 2 is deleted, the index goes
                    ' 2→1→2, and the old row 3 is checked as row 2.
                    li_idx -= 1
            End Select
            li_idx += 1
        End While
        Return True

    End Function

    Public Function ue_update() As Boolean

        Dim rtn As Integer

        If Not dw_1.AcceptText() Then Return False
        ' Modified plus deleted rows; zero means nothing to save, and the user is told so.
        rtn = dw_1.ModifiedCount + dw_1.DeletedCount
        Select Case rtn
            Case Is > 0
                If ue_preupdate() Then
                    Try
                        ' The second argument False leaves the update flags in place.
                        ' ResetUpdateStatus clears them only after the commit succeeds.
                        dw_1.UpdateData(True, False)
                        SQLCA.Commit()
                        Me.dw_1.ResetUpdateStatus()
                        Call sWaitTime(1000)

                    Catch ex As Sybase.DataWindow.DbErrorException
                        Dim err As Sybase.DataWindow.DbErrorException
                        err = ex
                        MessageBox.Show(err.SqlErrorText + vbCrLf + "データベースは更新されませんでした。", "データベース エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        SQLCA.Rollback()
                        Return False

                    Catch ex As Exception
                        MessageBox.Show(ex.ToString + vbCrLf + "データベースは更新されませんでした。", "予期しない例外", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        SQLCA.Rollback()
                        Return False
                    End Try
                Else
                    Return False
                End If
            Case Else
                MessageBox.Show("更新の対象となるデータはありません。", "確認")
                Return False

        End Select

        Return True

    End Function

    Private Sub cb_update_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_update.Click
        ' The Boolean result is not used here; ue_update shows its own messages.
        ue_update()
    End Sub


    ''' <summary>
    ''' Saves pending changes, then reads the current row's form type, printer, paper size and
    ''' margins. It then calls DenPrint.f_get_print_exe with fixed literal field values.
    ''' </summary>
    Private Sub cb_testprint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_testprint.Click

        Dim itemno As Decimal
        dw_1.AcceptText()

        Dim li_row_count As Integer
        Dim lil_papersizeno As Decimal
        Dim ls_default_printer As String
        Dim lstr_print, lstr_print2 As str_print
        Dim lstr_syohin_print As str_syohin_print
        Dim lil_left_margin, lil_top_margin As Decimal

        Try
            ' This save does not check whether anything changed. A failure is shown and rolled
            ' back, and the print still goes ahead.
            If ue_preupdate() Then
                dw_1.UpdateData(True, False)
                SQLCA.Commit()
                dw_1.ResetUpdateStatus()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "更新エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            SQLCA.Rollback()
        End Try

        li_row_count = dw_1.CurrentRow
        ' Convert.ToDecimal turns a null string into 0, but non-numeric text throws here.
        itemno = Convert.ToDecimal(dw_1.GetItemString(li_row_count, "dentype"))

        ' A failed read of the printer column becomes a prompt to choose a printer, and printing
        ' stops. The paper size below is handled the same way.
        Try
            ls_default_printer = dw_1.GetItemString(li_row_count, "default_printer")
        Catch ex As Exception
            MessageBox.Show("プリンタを選択してください。", "確認")
            Exit Sub
        End Try

        Try
            lil_papersizeno = dw_1.GetItemDecimal(li_row_count, "papersizeno")
        Catch ex As Exception
            MessageBox.Show("用紙を選択してください。", "確認")
            Exit Sub
        End Try

        ' Null margins are treated as 0.
        If dw_1.IsItemNull(li_row_count, "left_margin") Then
            lil_left_margin = 0
        Else
            lil_left_margin = dw_1.GetItemDecimal(li_row_count, "left_margin")
        End If

        If dw_1.IsItemNull(li_row_count, "top_margin") Then
            lil_top_margin = 0
        Else
            lil_top_margin = dw_1.GetItemDecimal(li_row_count, "top_margin")
        End If
        lstr_print2.address1 = "ＸＸＸＸＸＸＸＸＸＸ"
        lstr_print2.address2 = "ＸＸＸＸＸＸＸＸＸＸ"
        lstr_print2.fax = "XXX-XXX-XXXX"
        lstr_print2.id = "999999999"
        lstr_print2.kana = "XXXXXXXXXX"
        lstr_print2.name1 = "ＸＸＸＸＸＸＸＸＸＸ"
        lstr_print2.tel = "XXX-XXX-XXXX"
        lstr_print2.yagou = "ＸＸＸＸＸＸＸＸＸＸ"
        lstr_print2.zip = "9999999"

        lstr_print.address1 = "ＸＸＸＸＸＸＸＸＸＸ"
        lstr_print.address2 = "ＸＸＸＸＸＸＸＸＸＸ"
        lstr_print.fax = "XXX-XXX-XXXX'"
        lstr_print.id = "999999999"
        lstr_print.kana = "XXXXXXXXXX'"
        lstr_print.name1 = "ＸＸＸＸＸＸＸＸＸＸ"
        lstr_print.tel = "XXX-XXX-XXXX"
        lstr_print.yagou = "ＸＸＸＸＸＸＸＸＸＸ"
        lstr_print.zip = "9999999"

        lstr_syohin_print.hinmei = "ＸＸＸＸＸＸＸＸ"
        lstr_syohin_print.kibobi = Date.Today.Date
        lstr_syohin_print.juryo = ""
        lstr_syohin_print.kikaku = ""
        lstr_syohin_print.lcd = ""
        lstr_syohin_print.memo = ""
        lstr_syohin_print.rcd = ""
        lstr_syohin_print.suryo = "9999"
        lstr_syohin_print.tanka = "99999"

        ' Any return value other than "ok" is reported as a failed print call.
        If DenPrint.f_get_print_exe(itemno.ToString, lstr_print2, lstr_print, lstr_syohin_print, Decimal.One, True) <> "ok" Then
            MessageBox.Show("印刷発行の呼び出しに失敗しました。", "確認")
            Return
        End If


    End Sub

    Private Sub cb_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_close.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Each function-key case is empty, so these keys have no effect in this window.
    ''' </summary>
    Private Sub w_base_maintenance_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
            Case Keys.F3
            Case Keys.F4
            Case Keys.F5
            Case Keys.F6
        End Select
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

    ''' <summary>
    ''' Selects the whole edit text so typing replaces it, and makes the focused row current. If the
    ''' row's printer is in the printer dropdown, the paper list is reloaded for it; otherwise the
    ''' paper list is cleared. If either dropdown column is missing, nothing more happens.
    ''' </summary>
    Private Sub dw_1_ItemFocusChanged(ByVal sender As Object, ByVal e As Sybase.DataWindow.ItemFocusChangedEventArgs) Handles dw_1.ItemFocusChanged
        Dim ldwc_paper As DataWindowChild
        Dim ldwc_printer As DataWindowChild
        Dim ll_papersizeno As Long
        Dim ls_default_printer As String

        If Not Me.dw_1.CurrentEdit.Empty Then
            Me.dw_1.CurrentEdit.SelectText(0, -1)
        End If

        Me.dw_1.SetRow(e.RowNumber)

        Try
            ldwc_paper = Me.dw_1.GetChild("papersizeno")
        Catch ex As Exception
            Exit Sub
        End Try

        Try
            ldwc_printer = Me.dw_1.GetChild("default_printer")
        Catch ex As Exception
            Exit Sub
        End Try

        If Not Me.dw_1.IsItemNull(e.RowNumber, "default_printer") Then
            ls_default_printer = Me.dw_1.GetItemString(e.RowNumber, "default_printer")
            ll_papersizeno = ldwc_printer.FindRow("printname = '" & ls_default_printer & "'", 0, ldwc_printer.RowCount)
            ' FindRow gives 0 when the printer is not in the list and a negative value on error;
            ' both clear the paper list.
            If ll_papersizeno <= 0 Then
                ldwc_paper.Reset()
                Exit Sub
            End If
            wf_getpapersize(ls_default_printer)
        Else
            ldwc_paper.Reset()
        End If

    End Sub

    ''' <summary>
    ''' Enter on the last column of the last row appends a row, moves to column 1 and scrolls back
    ''' to the left edge. Any other Enter is turned into Tab, and e.Handled stops the default Enter
    ''' handling.
    ''' </summary>
    Private Sub dw_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dw_1.KeyDown
        Dim newrow As Integer
        If e.KeyCode = Keys.Enter Then
            Select Case dw_name
                Case "d_m_soryo"
                    ' For d_m_soryo the trigger is the soryo column instead of the last column by
                    ' number.
                    If dw_1.GetColumnName = "soryo" Then
                        If dw_1.CurrentRow = dw_1.RowCount Then
                            newrow = dw_1.InsertRow(0)
                            dw_1.ResumeLayout(False)
                            dw_1.ScrollToRow(newrow)
                            dw_1.SetColumn(1)
                            dw_1.Modify("DataWindow.HorizontalScrollPosition=0")
                            dw_1.ResumeLayout(True)
                            Exit Sub
                        End If
                    End If
                Case Else
                    If dw_1.GetColumnNumber = CLng(dw_1.GetProperty("DataWindow.Column.Count")) Then
                        If dw_1.CurrentRow = dw_1.RowCount Then
                            newrow = dw_1.InsertRow(0)
                            dw_1.ResumeLayout(False)
                            dw_1.ScrollToRow(newrow)
                            dw_1.SetColumn(1)
                            dw_1.Modify("DataWindow.HorizontalScrollPosition=0")
                            dw_1.ResumeLayout(True)
                            Exit Sub
                        End If
                    End If
            End Select

            SendKeys.Send("{TAB}")
            e.Handled = True
        Else
            Select Case e.KeyCode
                Case Keys.F4
                Case Keys.F5
                Case Keys.F6
                Case Keys.F2
                Case Keys.F3
            End Select
        End If

    End Sub

    Private Sub dw_1_ItemChanged(ByVal sender As Object, ByVal e As Sybase.DataWindow.ItemChangedEventArgs) Handles dw_1.ItemChanged
        Dim dwc As DataWindowChild
        Dim rtn As DialogResult
        Dim c As String
        Dim r As Long
        Dim ls_papername As String

        ' With no key columns the handler returns here, so the printer and paper handling below is
        ' skipped too.
        If ls_keycolumn.Count <= 0 Then Return

        Select Case e.ColumnName
            Case ls_keycolumn(0).ToString
                r = dw_1.FindRow(ls_keycolumn(0).ToString & " = '" & e.Data & "'", 1, dw_1.RowCount)
                If r > 0 Then
                    ' The column's Tag is used as its label in the message. Describe returns "?"
                    ' when there is none, and a generic word is used instead.
                    c = dw_1.Describe(ls_keycolumn(0).ToString + ".Tag")
                    If c = "?" Then
                        c = "値"
                    End If
                    rtn = MessageBox.Show("入力された" + c + "(" + e.Data + ")は既に使用されています！" + "重複しない値を入力して下さい。", "", System.Windows.Forms.MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                    If rtn = DialogResult.Yes Then
                        ib_itemerrormsg = False
                    End If
                    ' Yes rejects the value and keeps focus in the field. No rejects it but lets
                    ' focus move on.
                    Select Case rtn
                        Case DialogResult.Yes
                            e.Action = ItemChangedAction.Reject
                        Case DialogResult.No
                            e.Action = ItemChangedAction.RejectAndAllowFocusChange
                    End Select
                End If
        End Select

        Select Case dw_name
            Case "d_m_dentype"
                Select Case e.ColumnName
                    Case "default_printer"
                        ' In Visual Basic a string compared with Nothing is treated as "", so an
                        ' empty value also skips this.
                        If e.Data <> Nothing Then
                            wf_getpapersize(e.Data)
                        End If
                    Case "papersizeno"
                        If e.Data <> Nothing Then
                            ' Copies the paper name from the dropdown's current row into prtname.
                            ' If that read throws, ls_papername stays Nothing.
                            dwc = dw_1.GetChild("papersizeno")
                            Try
                                ls_papername = dwc.GetItemString(dwc.CurrentRow, "papername")
                            Catch ex As Exception

                            End Try
                            dw_1.SetItemString(e.RowNumber, "prtname", ls_papername)
                        Else
                            dw_1.SetItemString(e.RowNumber, "prtname", "")
                        End If
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Non-blank invalid input is rejected. Blank or space-only input in int, long or number
    ''' columns is set to 0 and focus may leave. Decimal types such as "decimal(2)", matched on
    ''' their first seven letters, are set to 0 but focus stays. Other types keep the default
    ''' action.
    ''' </summary>
    Private Sub dw_1_ItemError(ByVal sender As Object, ByVal e As Sybase.DataWindow.ItemErrorEventArgs) Handles dw_1.ItemError
        Dim colname As String
        Dim coltype As String

        colname = e.ColumnName
        coltype = dw_1.Describe(colname + ".coltype")

        'スペースのみは空で返す
        If Trim(e.Data) <> "" Then
            e.Action = ItemErrorAction.Reject
            Return
        End If

        Select Case coltype
            Case "int", "long", "number"
                dw_1.SetItemDecimal(e.RowNumber, colname, 0)
                e.Action = ItemErrorAction.RejectAndAllowFocusChange
                Return
            Case Else
                If coltype.Length >= 7 AndAlso coltype.Substring(0, 7) = "decimal" Then
                    dw_1.SetItemDecimal(e.RowNumber, colname, 0)
                    e.Action = ItemErrorAction.Reject
                    Return
                End If
        End Select


    End Sub

    Private Sub dw_1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dw_1.Click
        ' RowNumber is 0 when the click is not on a data row, such as a header.
        If dw_1.ObjectUnderMouse.RowNumber >= 1 Then
            dw_1.SetRow(dw_1.ObjectUnderMouse.RowNumber)
        End If
    End Sub

    ''' <summary>
    ''' Shows the title in the caption and, bracketed, in Label1. It binds the library, object and
    ''' transaction, and records the key columns. It then fills the default_printer dropdown with
    ''' the installed printers.
    ''' </summary>
    Private Sub wf_InitialSetup()
        Dim i As Long
        Dim ll_prtno, c As Integer
        Dim dwc_printer As DataWindowChild

        c = 1
        Me.Text = w_title
        Label1.Text = "【" & w_title & "】"

        dw_1.LibraryList = dw_library
        dw_1.DataWindowObject = dw_name
        dw_1.SetTransaction(SQLCA)
        Dim item As String
        Dim rtnstr As String
        Dim ls_key As String
        For i = 1 To dw_1.GetProperty("DataWindow.Column.Count")
            rtnstr = dw_1.Describe("#" + i.ToString + ".Name")
            ls_key = dw_1.Describe("#" + i.ToString + ".Key")
            ' Describe returns the Key and Identity properties as text, compared in lower case.
            If ls_key.ToLower = "yes" Then
                ls_key = dw_1.Describe("#" + i.ToString + ".Identity")
                If ls_key.ToLower = "no" Then
                    ls_keycolumn.Add(rtnstr)
                    c = c + 1
                End If
            End If
        Next
        ll_prtno = 1

        ' Objects without a default_printer dropdown end setup here, with the printer list left
        ' empty.
        Try
            dwc_printer = Me.dw_1.GetChild("default_printer")
        Catch ex As Exception
            Exit Sub
        End Try

        For Each item In PrinterSettings.InstalledPrinters
            ' Each printer is inserted at the next position, so the list keeps the order in which
            ' they were listed.
            dwc_printer.InsertRow(ll_prtno)
            dwc_printer.SetItemString(ll_prtno, "printname", item)
            ll_prtno += 1
        Next

    End Sub

    ''' <summary>
    ''' Looks up the printer's port and passes the printer name and port to DenPrint.getpapersize.
    ''' The returned text replaces the paper dropdown's rows, which are then sorted by paperno. The
    ''' printer lookup runs before the check for the paper column.
    ''' </summary>
    Private Sub wf_getpapersize(ByVal item As String)
        Dim ldwc_paper As DataWindowChild
        Dim ls_paper As String
        Dim lpinfo As PRINTER_INFO_2
        Dim lsinfo As GetPrinterInfo
        lsinfo = New GetPrinterInfo
        Dim port As String
        lpinfo = GetPrinterInfo.GetPrinterInfo2(item)
        port = lpinfo.pPortName
        Try
            ldwc_paper = Me.dw_1.GetChild("papersizeno")
        Catch ex As Exception
            Exit Sub
        End Try
        ls_paper = DenPrint.getpapersize(item, port)
        ldwc_paper.Reset()

        ldwc_paper.ImportString(ls_paper, CType(2, FileSaveAsType))
        ldwc_paper.SetSort("paperno")
        ldwc_paper.Sort()

    End Sub

    ''' <summary>
    ''' The same reload as dw_1_ItemFocusChanged, run when the current row changes, so the paper
    ''' list always matches the printer of the row in focus.
    ''' </summary>
    Private Sub dw_1_RowFocusChanged(ByVal sender As Object, ByVal e As Sybase.DataWindow.RowFocusChangedEventArgs) Handles dw_1.RowFocusChanged
        Dim ldwc_paper As DataWindowChild
        Dim ldwc_printer As DataWindowChild
        Dim ll_papersizeno As Long
        Dim ls_default_printer As String

        If Not Me.dw_1.CurrentEdit.Empty Then
            Me.dw_1.CurrentEdit.SelectText(0, -1)
        End If

        Me.dw_1.SetRow(e.RowNumber)

        Try
            ldwc_paper = Me.dw_1.GetChild("papersizeno")
        Catch ex As Exception
            Exit Sub
        End Try

        Try
            ldwc_printer = Me.dw_1.GetChild("default_printer")
        Catch ex As Exception
            Exit Sub
        End Try

        If Not Me.dw_1.IsItemNull(e.RowNumber, "default_printer") Then
            ls_default_printer = Me.dw_1.GetItemString(e.RowNumber, "default_printer")
            ll_papersizeno = ldwc_printer.FindRow("printname = '" & ls_default_printer & "'", 0, ldwc_printer.RowCount)
            If ll_papersizeno <= 0 Then
                ldwc_paper.Reset()
                Exit Sub
            End If
            wf_getpapersize(ls_default_printer)
        Else
            ldwc_paper.Reset()
        End If
    End Sub
End Class
