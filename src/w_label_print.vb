''' <summary>
''' Lets the user list requester or delivery records in dw_1, narrow them by typed text and an
''' optional extra condition, tick rows, and print them either as label sheets or through a slip
''' printer. Load assigns the requester list and picks the starting search mode from saved options.
''' It then wires the radio handlers and fills the print-type dropdown in dw_2. Searching, typing,
''' choosing the all mode and confirming the extra-condition dialog each call set_filter, which
''' merges mode, text and is_add_filter into one DataWindow filter. Printing reads print_flg on each
''' row. Types 997 and 998 are staged into the w_Customer table and previewed, and any other type
''' goes row by row to DenPrint.f_get_print_exe.
''' </summary>
Public Class w_label_print
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

#End Region


    ''' <summary>
    ''' Tracks the direction of the next cb_print_chk click: True means it will set every row's
    ''' print_flg to "1", and False means "0".
    ''' </summary>
    Private ib_onoff As Boolean = True
    ''' <summary>
    ''' Extra filter expression returned by w_add_siborikomi and ANDed onto the search filter by
    ''' set_filter. It is emptied by the all mode, by switching to the delivery list and by each new
    ''' opening of that dialog.
    ''' </summary>
    Private is_add_filter As String

    Private Sub w_label_print_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.WindowState = FormWindowState.Maximized
        Me.Refresh()

        '初期値設定
        dw_1.DataWindowObject = "d_m_irai_list"
        dw_1.LibraryList = "list.pbl"
        dw_1.SetTransaction(SQLCA)
        dw_1.Retrieve()

        'オプションから絞込条件区分を取得
        Dim li_c_option As New c_option
        li_c_option.SearchKey()

        ' Saved modes "1" to "4" select name, phone, kana and address search. Any other value,
        ' including an empty one, falls back to the all mode with the text box disabled.
        Select Case li_c_option.cust_siborokomi_kbn

            Case "1"
                Me.rb_irainame.Checked = True
                Me.txt_iraival.Select()
            Case "2"
                Me.rb_iraitel.Checked = True
                Me.txt_iraival.Select()
            Case "3"
                Me.rb_iraifuri.Checked = True
                Me.txt_iraival.Select()
            Case "4"
                Me.rb_iraiadd.Checked = True
                Me.txt_iraival.Select()
            Case Else
                Me.rb_iraiall.Checked = True
                Me.txt_iraival.Enabled = False
        End Select

        ' The handlers are attached only after the saved mode has been checked, so setting Checked
        ' above does not run them. During load the text box is not cleared and no filter is
        ' applied.
        AddHandler rb_irai.CheckedChanged, AddressOf rb_irai_CheckedChanged
        AddHandler rb_todoke.CheckedChanged, AddressOf rb_todoke_CheckedChanged
        AddHandler rb_irainame.CheckedChanged, AddressOf rb_irainame_CheckedChanged
        AddHandler rb_iraiall.CheckedChanged, AddressOf rb_iraiall_CheckedChanged
        AddHandler rb_iraitel.CheckedChanged, AddressOf rb_iraitel_CheckedChanged
        AddHandler rb_iraifuri.CheckedChanged, AddressOf rb_iraifuri_CheckedChanged
        AddHandler rb_iraiadd.CheckedChanged, AddressOf rb_iraiadd_CheckedChanged

        ' Must run for cb_print to work, because wf_print_exe reads the print type from row 1 of
        ' dw_2.
        wf_InitialSetup()
    End Sub

    Private Sub txt_iraival_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_iraival.KeyDown

        Select Case e.KeyCode

            Case Keys.Enter
                ' Enter only moves focus to the search button. The filter is already live, because
                ' TextChanged calls set_filter on every change.
                Me.cb_search.Select()
        End Select

    End Sub

    ''' <summary>
    ''' Checked is not tested, so this runs both when the radio is checked and when it is unchecked,
    ''' and each run retrieves the requester list again. Clearing the text fires TextChanged and
    ''' therefore set_filter when the box held text.
    ''' </summary>
    Private Sub rb_irai_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        '検索結果クリア
        Me.txt_iraival.Text = ""

        '追加条件絞込ボタンを有効にする。
        Me.cb_add_sibori.Enabled = True

        'データウィンドウアサイン
        dw_1.DataWindowObject = "d_m_irai_list"
        dw_1.LibraryList = "list.pbl"
        dw_1.SetTransaction(SQLCA)
        dw_1.Retrieve()

    End Sub

    ''' <summary>
    ''' Drops the extra condition and disables its button, since that condition is only offered for
    ''' the requester list.
    ''' </summary>
    Private Sub rb_todoke_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        '追加条件クリア
        Me.is_add_filter = ""

        '検索結果クリア
        Me.txt_iraival.Text = ""

        '追加条件絞込を無効にする。
        Me.cb_add_sibori.Enabled = False

        'データウィンドウアサイン
        dw_1.DataWindowObject = "d_m_todoke_list"
        dw_1.LibraryList = "list.pbl"
        dw_1.SetTransaction(SQLCA)
        dw_1.Retrieve()

    End Sub

    ''' <summary>
    ''' Only the switch into the all mode applies a filter. With mode "0", set_filter builds an
    ''' empty filter and drops is_add_filter, so every retrieved row shows.
    ''' </summary>
    Private Sub rb_iraiall_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.txt_iraival.Enabled = False
        Me.txt_iraival.Text = ""

        ' フォーカスの変更
        Me.cb_search.Select()

        If rb_iraiall.Checked = True Then
            Call set_filter()
        End If

    End Sub

    ''' <summary>
    ''' Each of the four text modes enables and clears the box, sets an input mode suited to the
    ''' column searched, and focuses the box. Name and address use hiragana, phone uses alphanumeric
    ''' and kana uses katakana. The filter itself is reapplied by TextChanged, not here.
    ''' </summary>
    Private Sub rb_irainame_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.txt_iraival.Enabled = True
        Me.txt_iraival.Text = ""

        ' IMEモードを設定
        Me.txt_iraival.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txt_iraival.Select()

    End Sub

    Private Sub rb_iraitel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.txt_iraival.Enabled = True
        Me.txt_iraival.Text = ""

        ' IMEモードを設定
        Me.txt_iraival.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.txt_iraival.Select()

    End Sub

    Private Sub rb_iraifuri_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.txt_iraival.Enabled = True
        Me.txt_iraival.Text = ""

        ' IMEモードを設定
        Me.txt_iraival.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.txt_iraival.Select()

    End Sub

    Private Sub rb_iraiadd_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.txt_iraival.Enabled = True
        Me.txt_iraival.Text = ""

        ' IMEモードを設定
        Me.txt_iraival.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txt_iraival.Select()

    End Sub

    Private Sub cb_search_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_search.Click

        Call set_filter()

    End Sub

    Private Sub cb_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_close.Click

        Me.Close()

    End Sub

    Private Sub cb_print_chk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_print_chk.Click

        ' The button caption always names the action the next click will take.
        If ib_onoff = True Then
            ' DataWindow rows run from 1 to RowCount. RowCount counts only rows left after the
            ' filter, so hidden rows keep their flag. An empty list skips the loop but still flips
            ' the toggle.
            For i As Integer = 1 To dw_1.RowCount
                Me.dw_1.SetItemString(i, "print_flg", "1")
            Next

            ib_onoff = False
            Me.cb_print_chk.Text = "すべてOFF"
        Else
            For i As Integer = 1 To dw_1.RowCount
                Me.dw_1.SetItemString(i, "print_flg", "0")
            Next

            ib_onoff = True
            Me.cb_print_chk.Text = "すべてON"
        End If
    End Sub

    Private Sub cb_print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_print.Click

        '印刷対象データが一件もないときはメッセージを表示(2004.07.09)
        If dw_1.RowCount = 0 OrElse dw_1.GetItemDouble(1, "print_exe") = 0 Then
            MessageBox.Show("印刷対象となるデータがありません。", "確認")
        Else
            wf_print_exe()
        End If
    End Sub

    Private Sub set_filter()

        Dim ls_sibori, ls_value As String

        ' 選択のfilter
        ls_sibori = "0"
        ls_value = ""

        ' Mode codes match the option codes read at load: 0 all, 1 name, 2 tel, 3 kana, 4 address.
        ' If no radio is checked the mode stays "0".
        If rb_iraiall.Checked = True Then
            ls_sibori = "0"
        ElseIf rb_irainame.Checked = True Then
            ls_sibori = "1"
        ElseIf rb_iraitel.Checked = True Then
            ls_sibori = "2"
        ElseIf rb_iraifuri.Checked = True Then
            ls_sibori = "3"
        ElseIf rb_iraiadd.Checked = True Then
            ls_sibori = "4"
        End If

        ''値段の確定
        If txt_iraival.Text <> Nothing Then
            ls_value = "%" & dwescape(txt_iraival.Text) & "%"
        Else
            ls_value = "%"
        End If

        Dim ls_filter_val As String
        Dim ls_filter_join As String

        Select Case ls_sibori

            ' Clearing the text re-enters set_filter through TextChanged when the box held text.
            ' Dropping is_add_filter stops an "( ) and" expression from being built around an
            ' empty condition.
            Case "0"

                '検索結果クリア
                Me.txt_iraival.Text = ""
                ls_filter_val = ""
                ls_filter_join = " kana A, id A "

                ''追加filter
                is_add_filter = ""

            Case "1"
                ls_filter_val = " name like '" & ls_value & "'"
                ls_filter_join = " name A, id A "

            Case "2"
                ls_filter_val = " tel like '" & ls_value & "'"
                ls_filter_join = " kana A, id A "

            Case "3"
                ls_filter_val = " kana like '" & ls_value & "'"
                ls_filter_join = " kana A, id A "

            Case "4"
                ls_filter_val = " add1 like '" & ls_value & "'"
                ls_filter_join = " kana A, id A "

        End Select

        '追加filterは手入力の場合
        If is_add_filter <> Nothing Or is_add_filter <> "" Then
            ls_filter_val = " (" & ls_filter_val & ") and " & is_add_filter
        End If


        ''filter内容をセット
        dw_1.SetFilter(ls_filter_val)
        dw_1.Filter()

        If ls_filter_val = "" Then
            txt_iraival.Text = ""
        End If

    End Sub

    Private Sub wf_InitialSetup()
        Dim ll_row As Integer
        ' Row 0 appends, giving dw_2 the single row 1 that later code reads and writes.
        Me.dw_2.InsertRow(0)

        Dim ldwc_dentype As Sybase.DataWindow.DataWindowChild
        ldwc_dentype = dw_2.GetChild("dentype")
        ldwc_dentype.SetTransaction(SQLCA)
        ldwc_dentype.Retrieve()
        ' The filter limits the dropdown to three retrieved types. The two label types are
        ' inserted after Filter ran, so they are not tested against it and stay listed.
        ldwc_dentype.SetFilter("dentype in ('52', '53', '54')")
        ldwc_dentype.Filter()

        dw_2.SetItemString(1, "dentype", "52")

        ll_row = ldwc_dentype.InsertRow(0)
        ldwc_dentype.SetItemString(ll_row, "dentype", "997")
        ldwc_dentype.SetItemString(ll_row, "denname", "ラベル 12面")
        ll_row = ldwc_dentype.InsertRow(0)
        ldwc_dentype.SetItemString(ll_row, "dentype", "998")
        ldwc_dentype.SetItemString(ll_row, "denname", "ラベル 18面")

    End Sub

    Private Sub wf_print_exe()

        ' --------------------------------------------------------------------
        ' 機能      : 印刷ボタン押下時処理
        ' --------------------------------------------------------------------

        Dim ll_first_row, ll_last_row As Integer

        ' AcceptText pushes any pending edit, such as a print_flg just clicked, into the buffer
        ' before rows are read. If validation rejects it, nothing prints. The range then covers
        ' every row left after the filter, whether checked or not.
        If dw_1.AcceptText() Then
            ll_first_row = 1
            ll_last_row = dw_1.RowCount
        Else
            Return
        End If

        Dim ls_dentype As String
        ls_dentype = Me.dw_2.GetItemString(1, "dentype")

        '送り状データ選択時
        Dim lc_blank As str_print
        Dim lc_output As str_print
        Dim lc_syohin As str_syohin_print
        Dim ll_id As Long
        Dim ls_name, ls_add1, ls_add2, ls_zip, ls_tel, ls_name2 As String

        Select Case ls_dentype
            Case "997", "998"
                'dd_dentype_create 141208 add
                'ラベル印刷
                '新しい印刷方式
                Dim cmdTemp As New System.Data.OleDb.OleDbCommand
                cmdTemp.Connection = theConnection
                ' The delete and all inserts share one transaction on theConnection. Any failure
                ' rolls back, leaving the earlier contents of w_Customer, and only Commit exposes
                ' the new set to the preview.
                cmdTemp.Transaction = cmdTemp.Connection.BeginTransaction

                cmdTemp.CommandType = CommandType.Text
                cmdTemp.CommandText = "delete from w_Customer"
                Try
                    ' Emptying the table first means the preview shows only rows from this run.
                    cmdTemp.ExecuteNonQuery()
                Catch ex As Exception
                    MessageBox.Show("ラベル印刷データの削除に失敗しました。" & Chr(13) & Chr(10) & ex.Message, "エラー")
                    cmdTemp.Transaction.Rollback()
                    Return
                End Try


                For i As Integer = ll_first_row To ll_last_row

                    ll_id = dw_1.GetItemDouble(i, "id")
                    ' Each column read falls back to "" when GetItemString throws, for example
                    ' when the assigned DataWindow object has no such column.
                    Try
                        ls_name = dw_1.GetItemString(i, "name")
                    Catch ex As Exception
                        ls_name = ""
                    End Try

                    Try
                        ls_name2 = dw_1.GetItemString(i, "name2")
                    Catch ex As Exception
                        ls_name2 = ""
                    End Try

                    Try
                        ls_zip = dw_1.GetItemString(i, "zip")
                    Catch ex As Exception
                        ls_zip = ""
                    End Try

                    Try
                        ls_add1 = dw_1.GetItemString(i, "add1")
                    Catch ex As Exception
                        ls_add1 = ""
                    End Try

                    Try
                        ls_add2 = dw_1.GetItemString(i, "add2")
                    Catch ex As Exception
                        ls_add2 = ""
                    End Try

                    Try
                        ls_tel = dw_1.GetItemString(i, "tel")
                    Catch ex As Exception
                        ls_tel = ""
                    End Try

                    If dw_1.GetItemString(i, "print_flg") = "1" Then

                        ' The id is a Long written straight into the SQL text, and the text values
                        ' go through OleDb parameters. OleDb binds the ? marks by position, so the
                        ' AddWithValue order must match the column list and the names are ignored.
                        ' If(x, "") turns a Nothing read from a null column into an empty string.
                        cmdTemp.CommandText = "INSERT INTO w_Customer (Customer_id, Customer_name, Customer_zip, Customer_add1, Customer_add2, Customer_tel, Customer_name2, keisyo) " _
                         & " VALUES ( " & ll_id.ToString & ", ?, ? , ? , ?, ? , ?, '様')"
                        cmdTemp.Parameters.Clear()
                        cmdTemp.Parameters.AddWithValue("@Customer_name", If(ls_name, ""))
                        cmdTemp.Parameters.AddWithValue("@Customer_zip", If(ls_zip, ""))
                        cmdTemp.Parameters.AddWithValue("@Customer_add1", If(ls_add1, ""))
                        cmdTemp.Parameters.AddWithValue("@Customer_add2", If(ls_add2, ""))
                        cmdTemp.Parameters.AddWithValue("@Customer_tel", If(ls_tel, ""))
                        cmdTemp.Parameters.AddWithValue("@Customer_name2", If(ls_name2, ""))

                        Try
                            cmdTemp.ExecuteNonQuery()
                        Catch ex As Exception
                            MessageBox.Show("ラベル印刷データの作成に失敗しました。" & Chr(13) & Chr(10) & ex.Message, "エラー")
                            cmdTemp.Transaction.Rollback()
                            Return
                        End Try

                    End If

                Next


                ' Reached only when every checked row inserted. With no row checked, it commits an
                ' empty table.
                cmdTemp.Transaction.Commit()


                ' 998, listed as 18 per sheet, opens the 18-label layout; 997 opens the other one.
                ' Both read list.pbl and join this window's MDI parent.
                If ls_dentype = "998" Then
                    Dim lw_label18 As New w_label_preview

                    lw_label18.w_title = "ラベル印刷"
                    lw_label18.dw_name = "d_list_customer_label_18"
                    lw_label18.dw_library = "list.pbl"

                    'dd_dentype_create 141208 add
                    lw_label18.MdiParent = Me.MdiParent
                    lw_label18.Show()
                Else
                    Dim lw_label As New w_label_preview

                    lw_label.w_title = "ラベル印刷"
                    lw_label.dw_name = "d_list_customer_label"
                    lw_label.dw_library = "list.pbl"

                    'dd_dentype_create 141208 add
                    lw_label.MdiParent = Me.MdiParent
                    lw_label.Show()
                End If

            Case Else
                'すべて出力に変更 2004.08.03
                '出力詳細ウィンドウオープン
                Dim lw_dm_KubunOutput As New w_dm_option
                ' ShowDialog blocks until the option window closes. ib_rc False means it was
                ' cancelled, and nothing prints.
                lw_dm_KubunOutput.ShowDialog()

                If lw_dm_KubunOutput.ib_rc = False Then
                    lw_dm_KubunOutput.Dispose()
                    Exit Sub
                End If

                ' add 20100603
                Dim ib_ck1 As Boolean
                Dim is_ck2 As String

                ' is_ck1 "0" passes False to the printer call, and any other value passes True.
                ' is_ck2 "1" adds a seven-digit id, so 42 becomes "0000042"; otherwise the id is
                ' blank.
                If lw_dm_KubunOutput.is_ck1 = "0" Then '常にすべて出力（添付区分なし）
                    ib_ck1 = False
                Else
                    ib_ck1 = True
                End If

                is_ck2 = lw_dm_KubunOutput.is_ck2
                lw_dm_KubunOutput.Dispose()

                ' lc_output is reused for every row, but all eight fields are set each time, so no
                ' value from an earlier row carries into the next slip.
                For i As Integer = ll_first_row To ll_last_row
                    If dw_1.GetItemString(i, "print_flg") = "1" Then

                        If is_ck2 = "1" Then
                            lc_output.id = Format(dw_1.GetItemDouble(i, "id"), "0000000")
                        Else
                            lc_output.id = ""
                        End If

                        Try
                            lc_output.address1 = dw_1.GetItemString(i, "add1")
                        Catch ex As Exception
                            lc_output.address1 = ""
                        End Try

                        Try
                            lc_output.address2 = dw_1.GetItemString(i, "add2")
                        Catch ex As Exception
                            lc_output.address2 = ""
                        End Try

                        Try
                            lc_output.fax = dw_1.GetItemString(i, "fax")
                        Catch ex As Exception
                            lc_output.fax = ""
                        End Try

                        Try
                            lc_output.kana = dw_1.GetItemString(i, "kana")
                        Catch ex As Exception
                            lc_output.kana = ""
                        End Try

                        Try
                            lc_output.name1 = dw_1.GetItemString(i, "name")
                        Catch ex As Exception
                            lc_output.name1 = ""
                        End Try

                        Try
                            lc_output.tel = dw_1.GetItemString(i, "tel")
                        Catch ex As Exception
                            lc_output.tel = ""
                        End Try

                        Try
                            lc_output.yagou = dw_1.GetItemString(i, "name2")
                        Catch ex As Exception
                            lc_output.yagou = ""
                        End Try

                        Try
                            lc_output.zip = dw_1.GetItemString(i, "zip")
                        Catch ex As Exception
                            lc_output.zip = ""
                        End Try

                        ' One call per checked row, passing lc_blank and lc_syohin, which this
                        ' method never fills.
                        DenPrint.f_get_print_exe(ls_dentype, lc_output, lc_blank, lc_syohin, 1, ib_ck1)
                    End If
                Next
        End Select

    End Sub

    Private Sub dw_2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dw_2.Click

    End Sub

    Private Sub dw_1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dw_1.Click

    End Sub

    Private Sub dw_1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dw_1.MouseDown

    End Sub

    Private Sub txt_iraival_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_iraival.TextChanged
        ' Each keystroke reapplies the filter, and so does each clearing of the text done in code.
        Call set_filter()

    End Sub

    Private Sub cb_add_sibori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_add_sibori.Click

        '追加条件を設定ウインドウをオープン

        Me.is_add_filter = ""

        Dim lw_w_add_siborikomi As New w_add_siborikomi
        lw_w_add_siborikomi.ShowDialog()
        If lw_w_add_siborikomi.ib_rc = False Then
            lw_w_add_siborikomi.Dispose()
            Exit Sub
        End If

        ' On OK the returned expression is stored and applied at once.
        Me.is_add_filter = lw_w_add_siborikomi.is_filter
        lw_w_add_siborikomi.Dispose()
        Call set_filter()
    End Sub
End Class
