' Shows one DataWindow report in an MDI child form and lets the user toggle print preview, change
' the zoom, print a chosen page range, page through the report, and double-click a row to open
' another copy of this form for a narrower report. A caller first sets the public fields dw_name,
' dw_library, w_title and flg, plus juni or is_type for some families. It then calls Show, so Load
' runs wf_InitialSetup, which picks the DataWindow object and reads its paper settings. Only after
' that does the caller fill the argument array a and call ue_retrieve. ue_retrieve and ue_query
' fetch rows with a as the retrieval arguments, filter by rank when flg is 2, and end in yousi,
' which writes the paper label. flg routes a double-click to syukeiretrieve, juniretrieve or
' suiiretrieve, and every child form created there receives the same flg, so a chain of
' drill-downs stays within one report family.
Imports System.Drawing.Printing

Public Class w_base_preview_drilldown
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' dw_name is compared with fixed name lists in wf_InitialSetup, ue_retrieve, ue_query, the
    ''' click and row-focus handlers and the three drill-down routines. A name missing from a list
    ''' takes no branch in that method. A misspelt name therefore leaves the designer's DataWindow
    ''' object in place, and double-clicks on its rows do nothing. Adding a report means adding its
    ''' name to every list that should handle it.
    ''' </summary>
    Public dw_name As String      '呼び出し元のDWのコントロールID
    ''' <summary>
    ''' Assigned to dw_1.LibraryList in wf_InitialSetup before any DataWindowObject is set, and
    ''' passed unchanged to every child form, so each level of a drill-down chain looks its objects
    ''' up in the same libraries.
    ''' </summary>
    Public dw_library As String   '呼び出し元のライブラリーリスト
    ''' <summary>
    ''' Becomes the form caption in wf_InitialSetup. Drill-down children get either a fixed title
    ''' written in the routine or the title picked in the w_drillselect dialog.
    ''' </summary>
    Public w_title As String      '呼び出し元のウィンドウタイトル
    ''' <summary>
    ''' Zoom percentage handed to setpreview by both ue_preview and ue_zoom. setpreview lowers
    ''' anything above 32000 to 32000 before use. ue_zoom overwrites this value whenever its dialog
    ''' returns True, even with 0.
    ''' </summary>
    Public ii_magnification As Decimal = 100    '呼出元のDWの倍率設定（初期状態100%）
    ''' <summary>
    ''' Tells ue_preview which way to toggle. ue_zoom also sets it to True, because setpreview
    ''' switches preview on as a side effect of changing the zoom.
    ''' </summary>
    Public ib_preview As Boolean = False        '呼出元のDWのプレビューのON.OFF設定（初期状態OFF）
    ''' <summary>
    ''' Retrieval arguments, passed as one array to dw_1.Retrieve and filled by the opener after
    ''' Show and before ue_retrieve. The drill-down routines build four layouts: 12 or 14 slots for
    ''' the syukei and juni families, and 10 or 12 slots for suii. The larger size is used for
    ''' reports that wf_InitialSetup maps to a *_meisai_syohin object. In the suii layouts the last
    ''' slot holds the report name, which is why ue_retrieve and ue_query edit a(9) or a(11).
    ''' </summary>
    Public a() As Object                        '呼出元からの検索条件
    ''' <summary>
    ''' Selects the report family. A value of 1 routes double-clicks to syukeiretrieve, 2 routes
    ''' them to juniretrieve and applies the rank filter, and 3 routes them to suiiretrieve and
    ''' rebuilds the object per is_type. Any other value skips every family-specific step, and
    ''' double-clicks do nothing.
    ''' </summary>
    Public flg As Integer = 1
    ''' <summary>
    ''' Read only in the flg 3 branches. "1" keeps the base DataWindow object and report name; any
    ''' other value appends "_z" to both. suiiretrieve copies this value to each child, while the
    ''' other two families leave the child at the default "1".
    ''' </summary>
    Public is_type As String = "1"               '内訳金額・本数・容量・バラ数
    ''' <summary>
    ''' Rank limit for flg 2: the filter text is "juni &lt;= " followed by this value's ToString.
    ''' juniretrieve copies it into each child. A form whose opener never sets it filters with "juni
    ''' &lt;= 0".
    ''' </summary>
    Public juni As Decimal                          '順位範囲
    ''' <summary>
    ''' Paper size code and orientation code, read from the DataWindow's print properties in
    ''' wf_InitialSetup and turned into the paper label by yousi.
    ''' </summary>
    Public is_motoyousimuki As Integer
    Public is_motoyousisize As Integer
    ''' <summary>
    ''' Set by yousi to the PaperKind that matches the paper size code. A size code of 0, or one
    ''' with no case, leaves the previous value in place.
    ''' </summary>
    Public pap As System.Drawing.Printing.PaperKind

	''' <summary>
	''' Only builds the designer controls. Nothing is fetched until the opener sets the public
	''' fields, shows the form and calls ue_retrieve.
	''' </summary>
	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub

    '-----------------------------------------------------------------------------------------------
    '　機能　コマンドボタン処理
    '-----------------------------------------------------------------------------------------------
    'コマンドボタン：終了
    Private Sub cb_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_close.Click
        ' Child forms opened from here were given this form's MdiParent rather than this form, so
        ' they stay open after this one closes.
        Me.Close()                                  '画面を閉じる
    End Sub

    Private Sub cb_query_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_query.Click
        ' Re-fetches with the current contents of a. Unlike ue_retrieve, ue_query clears any
        ' filter first and shows a message when nothing comes back.
        ue_query()
    End Sub

    ''' <summary>
    ''' Initial fetch, called by the opener once the fields and a are set and the form has been
    ''' shown. For flg 3 it replaces the object that wf_InitialSetup chose, so that the is_type
    ''' suffix can be applied; the other families keep that object. After the fetch, flg 2 narrows
    ''' the rows by rank, and yousi refreshes the paper label.
    ''' </summary>
    Public Sub ue_retrieve()
        ' The count is not tested in this method, so an empty result still reaches yousi without a
        ' message; only ue_query warns about empty results.
        Dim li_rowcount As Integer      '検索行数
        '検索
        Select Case flg
            ' Only the suii family rebuilds the object here. These name lists repeat the suii
            ' block in wf_InitialSetup and must agree with the names that suiiretrieve writes into
            ' dw_name.
            Case 3
                Select Case dw_name
                    Case "d_suii_course", "d_suii_tokubun", "d_suii_tokui"
                        dw_1.DataWindowObject = "d_suii_meisai"
                        ' Slot 9 holds the report name in the 10-slot suii layout. With is_type
                        ' "2" and a(9) = "d_suii_course_tokui", the slot becomes
                        ' "d_suii_course_tokui_z". This branch appends whenever is_type is not
                        ' "1", without looking at the current value; ue_query adds that check.
                        If is_type = "1" Then
                            a(9) = a(9)
                        Else
                            a(9) = (a(9).ToString + "_z")
                        End If
                    Case "d_suii_course_tokui", "d_suii_course_tokubun", "d_suii_tokubun_course", "d_suii_tokubun_tokui"
                        dw_1.DataWindowObject = "d_suii_bun1_meisai"
                        If is_type = "1" Then
                            a(9) = a(9)
                        Else
                            a(9) = (a(9).ToString + "_z")
                        End If
                    Case "d_suii_course_tokubun_tokui", "d_suii_tokubun_course_tokui"
                        dw_1.DataWindowObject = "d_suii_bun1_bun2_meisai"
                        If is_type = "1" Then
                            a(9) = a(9)
                        Else
                            a(9) = (a(9).ToString + "_z")
                        End If
                    ' The product-level suii objects use the 12-slot layout, where the report name
                    ' sits in slot 11 instead of slot 9.
                    Case "d_suii_kojo", "d_suii_syobun", "d_suii_syohin"
                        dw_1.DataWindowObject = "d_suii_meisai_syohin"
                        If is_type = "1" Then
                            a(11) = a(11)
                        Else
                            a(11) = (a(11).ToString + "_z")
                        End If
                    Case "d_suii_kojo_syobun", "d_suii_kojo_syohin", "d_suii_syobun_kojo", "d_suii_syobun_syohin", "d_suii_tokui_syohin"
                        dw_1.DataWindowObject = "d_suii_bun1_meisai_syohin"
                        If is_type = "1" Then
                            a(11) = a(11)
                        Else
                            a(11) = (a(11).ToString + "_z")
                        End If
                    Case "d_suii_kojo_syobun_syohin", "d_suii_syobun_kojo_syohin", "d_suii_tokui_syobun_syohin"
                        dw_1.DataWindowObject = "d_suii_bun1_bun2_meisai_syohin"
                        If is_type = "1" Then
                            a(11) = a(11)
                        Else
                            a(11) = (a(11).ToString + "_z")
                        End If
                End Select
                ' The suffix goes on whatever object is now set, so "d_suii_bun1_meisai" becomes
                ' "d_suii_bun1_meisai_z". If dw_name matched none of the cases above, the object
                ' chosen by wf_InitialSetup gets the suffix instead.
                If is_type = "1" Then
                    dw_1.DataWindowObject = dw_1.DataWindowObject
                Else
                    dw_1.DataWindowObject = (dw_1.DataWindowObject & "_z")
                End If
                ' Binds SQLCA again after the object has been replaced, so that the following
                ' Retrieve runs against the new object.
                dw_1.SetTransaction(SQLCA)
        End Select
        '===== 2003.12.01 CHANGE START =====================================================
        li_rowcount = dw_1.Retrieve(a)
        '===== 2003.12.01 CHANGE E N D =====================================================
        '順位が範囲指定されていた場合に、フィルタリングをかける。
        Select Case flg
            ' Rank family only. The empty filter is applied first, so rows hidden by an earlier
            ' condition come back before the new limit is set. With juni = 10 the expression is
            ' "juni <= 10", and only rows whose juni column is 10 or less stay visible.
            ' CalculateGroups then recomputes the groups from the remaining rows.
            Case 2
                dw_1.SetFilter("")
                dw_1.Filter()
                dw_1.SetFilter("juni <= " & juni.ToString)
                dw_1.Filter()
                dw_1.CalculateGroups()
        End Select
        'マスタ用紙設定に基づいて帳票を出力する
        yousi()
    End Sub

    ''' <summary>
    ''' Hook that ue_query calls before re-fetching a syukei report; a False result would cancel the
    ''' re-fetch. Every path returns True, so ue_query always goes on to fetch.
    ''' </summary>
    Private Function syukeiquery() As Boolean   '集計表再検索


        Select Case dw_name
            Case "d_syukei_course"
        End Select

        Return True

    End Function

    ''' <summary>
    ''' Same gate for the juni family; it returns True on every path.
    ''' </summary>
    Private Function juniquery() As Boolean    '順位表再検索

        Select Case dw_name
            Case "d_juni_course"

        End Select

        Return True

    End Function

    ''' <summary>
    ''' Same gate for the suii family; it returns True on every path, so the suii object rebuild in
    ''' ue_query always runs.
    ''' </summary>
    Private Function suiiquery() As Boolean    '推移表再検索

        Select Case dw_name
            Case "d_suii_course"

        End Select
        Return True

    End Function

    ''' <summary>
    ''' Re-fetch for the query button. It runs the family hook, rebuilds the suii object as
    ''' ue_retrieve does, clears the filter, fetches, reapplies the rank filter for flg 2, and
    ''' updates the paper label only when rows were found.
    ''' </summary>
    Public Sub ue_query() '再検索
        Dim li_rowcount As Integer      '検索行数

        '検索
        Select Case flg
            Case 1
                If syukeiquery() = False Then Return

            Case 2
                If juniquery() = False Then Return

            Case 3
                If suiiquery() = False Then Return

                ' This is the same name-to-object selection as in ue_retrieve; keep the two lists
                ' in step. The report-name slot keeps the "_z" that ue_retrieve already added.
                Select Case dw_name
                    Case "d_suii_course", "d_suii_tokubun", "d_suii_tokui"
                        dw_1.DataWindowObject = "d_suii_meisai"
                        ' Example: with a(9) = "d_suii_tokubun_tokui" and is_type "3", neither
                        ' test holds, so the slot becomes "d_suii_tokubun_tokui_z". One more press
                        ' leaves it unchanged.
                        If is_type = "1" OrElse a(9).ToString.EndsWith("_z") Then
                            a(9) = a(9)
                        Else
                            a(9) = (a(9).ToString + "_z")
                        End If
                    Case "d_suii_course_tokui", "d_suii_course_tokubun", "d_suii_tokubun_course", "d_suii_tokubun_tokui"
                        dw_1.DataWindowObject = "d_suii_bun1_meisai"
                        If is_type = "1" OrElse a(9).ToString.EndsWith("_z") Then
                            a(9) = a(9)
                        Else
                            a(9) = (a(9).ToString + "_z")
                        End If
                    Case "d_suii_course_tokubun_tokui", "d_suii_tokubun_course_tokui"
                        dw_1.DataWindowObject = "d_suii_bun1_bun2_meisai"
                        If is_type = "1" OrElse a(9).ToString.EndsWith("_z") Then
                            a(9) = a(9)
                        Else
                            a(9) = (a(9).ToString + "_z")
                        End If
                    Case "d_suii_kojo", "d_suii_syobun", "d_suii_syohin"
                        dw_1.DataWindowObject = "d_suii_meisai_syohin"
                        If is_type = "1" OrElse a(11).ToString.EndsWith("_z") Then
                            a(11) = a(11)
                        Else
                            a(11) = (a(11).ToString + "_z")
                        End If
                    Case "d_suii_kojo_syobun", "d_suii_kojo_syohin", "d_suii_syobun_kojo", "d_suii_syobun_syohin", "d_suii_tokui_syohin"
                        dw_1.DataWindowObject = "d_suii_bun1_meisai_syohin"
                        If is_type = "1" OrElse a(11).ToString.EndsWith("_z") Then
                            a(11) = a(11)
                        Else
                            a(11) = (a(11).ToString + "_z")
                        End If
                    Case "d_suii_kojo_syobun_syohin", "d_suii_syobun_kojo_syohin", "d_suii_tokui_syobun_syohin"
                        dw_1.DataWindowObject = "d_suii_bun1_bun2_meisai_syohin"
                        If is_type = "1" OrElse a(11).ToString.EndsWith("_z") Then
                            a(11) = a(11)
                        Else
                            a(11) = (a(11).ToString + "_z")
                        End If
                End Select
                ' In each case above the object was reset to its base name, so this step yields
                ' exactly one "_z" however often the button is pressed, for example
                ' "d_suii_meisai_z".
                If is_type = "1" Then
                    dw_1.DataWindowObject = dw_1.DataWindowObject
                Else
                    dw_1.DataWindowObject = (dw_1.DataWindowObject & "_z")
                End If
                ' As in ue_retrieve, the transaction is bound after the object is reassigned and
                ' before Retrieve.
                dw_1.SetTransaction(SQLCA)
        End Select
        ' The filter is cleared for every family before fetching, so a previous rank limit cannot
        ' hide rows of the new result. flg 2 sets its limit again right after the fetch.
        dw_1.SetFilter("")
        dw_1.Filter()
        '===== 2003.12.01 CHANGE START =====================================================
        li_rowcount = dw_1.Retrieve(a)
        '===== 2003.12.01 CHANGE E N D =====================================================
        '順位が範囲指定されていた場合に、フィルタリングをかける。
        Select Case flg
            ' No empty filter is applied here, unlike ue_retrieve, because the filter was already
            ' cleared before the fetch.
            Case 2
                dw_1.SetFilter("juni <= " & juni.ToString)
                dw_1.Filter()
                dw_1.CalculateGroups()
        End Select
        ' A count of zero or below shows the message and returns before yousi. The paper label
        ' keeps its earlier text, and the empty report stays on screen.
        If li_rowcount <= 0 Then
            MessageBox.Show("指定された条件に該当するデータが存在しません。")
            Return
        End If
        'マスタ用紙設定に基づいて帳票を出力する
        yousi()
    End Sub

    '-----------------------------------------------------------------------------------------------
    '　機能　コマンドボタン処理
    '-----------------------------------------------------------------------------------------------
    'コマンドボタン：プレビュー
    Private Sub cb_preview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_preview.Click
        ue_preview()                    'プレビュースクリプト呼び出し
    End Sub

    ''' <summary>
    ''' Toggles between normal view and print preview. Turning preview on uses the stored
    ''' ii_magnification with rulers off, and highlights row 1 when rows exist. Turning it off
    ''' clears every row highlight. ib_preview is flipped last in each branch so that it always
    ''' matches the state just set.
    ''' </summary>
    Private Sub ue_preview() 'プレビュー
        Dim li_rtn As Integer           'setpreview用戻り

        If ib_preview = True Then
            '通常表示に戻す
            dw_1.Modify("datawindow.Print.Preview = No")    'プレビュー解除
            dw_1.SelectRow(0, False)        '行選択解除
            ib_preview = False              'プレビュー表示ON/OFF

        Else
            'プレビュー
            li_rtn = setpreview(ii_magnification, 0)               'プレビュー
            ' The count check keeps SelectRow from addressing row 1 of an empty report.
            If dw_1.RowCount > 0 Then
                dw_1.SelectRow(1, True)         '選択行変更
            End If
            ib_preview = True               'プレビュー表示ON/OFF

        End If


    End Sub

    'コマンドボタン：倍率変更
    Private Sub cb_zoom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_zoom.Click
        ue_zoom()                               '倍率変更スクリプト呼び出し
    End Sub

    ''' <summary>
    ''' ii_magnification keeps its value when the dialog returns False. A value of 0 leaves the
    ''' current zoom as it is. The dialog is disposed on every path.
    ''' </summary>
    Private Sub ue_zoom() '倍率変更ボタンをクリックした時
        Dim w_zoom As New w_zoom
        Dim li_rtn As Integer           'setpreview用戻り

        ' ShowDialog blocks until the zoom dialog closes. ib_rt and ii_zoom are read from the
        ' instance afterwards, before it is disposed.
        w_zoom.ShowDialog()

        '戻りコード : FALSEの場合は何もしない
        If w_zoom.ib_rt = False Then
            w_zoom.Dispose()                        '閉じる
            Return
        End If
        ' The value is stored before the zero test. A 0 from the dialog therefore stays in
        ' ii_magnification, and the next ue_preview passes 0 as the zoom to setpreview.
        ii_magnification = w_zoom.ii_zoom

        '0%の場合は何もしない
        If IsNothing(ii_magnification) = True Then          'Null時0クリア
            ii_magnification = 0
        End If

        If ii_magnification = 0 Then
            w_zoom.Dispose()                        '閉じる
            Return
        End If

        w_zoom.Dispose()                        '閉じる

        ' setpreview switches preview on as well as setting the zoom, so ib_preview is set to True
        ' to keep ue_preview's toggle in step. The next preview click then returns to normal view.
        li_rtn = setpreview(ii_magnification, 0)        '倍率変更
        ib_preview = True

    End Sub

    'コマンドボタン：印刷
    Private Sub cb_print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_print.Click
        ue_print()                      '印刷スクリプト呼び出し
    End Sub

    ''' <summary>
    ''' Shows the standard print dialog, carries its choices into the DataWindow's print properties
    ''' through Modify, and then prints the DataWindow itself; the PrintDialog only collects
    ''' settings. It starts from a new PrinterSettings, which refers to the default printer, with
    ''' the page limits taken from the report.
    ''' </summary>
    Private Sub ue_print() '印刷ダイアログを表示し、印刷を行う
        Dim ldlg_test As New PrintDialog()
        Dim lstr_print As New System.Drawing.Printing.PrinterSettings()
        Dim li_maxpage As Integer   '全体ページ数
        ' Never reassigned, so it stays True and serves as the match value for the collate Select
        ' Case.
        Dim li_allPageFlg As Boolean = True

        '-- 設定値初期化
        ldlg_test.PrinterSettings = lstr_print
        ldlg_test.PrinterSettings.PrintRange = Printing.PrintRange.AllPages

        'データウィンドウのページ数をみて、設定をする
        Try
            ' pagecount() is evaluated in the context of the last row. Describe returns text, and
            ' when that text is not a number, Convert.ToInt32 throws and the catch sets 32767 as
            ' the page limit.
            li_maxpage = Convert.ToInt32(dw_1.Describe("Evaluate('pagecount()', " & dw_1.RowCount.ToString & ")"))
        Catch ex As Exception
            li_maxpage = 32767  'データウィンドウのページ数が取得できなかった場合、１／３２７６７ページまで印刷可能
        End Try

        ' MaximumPage and ToPage get the same count, so the page fields open covering the whole
        ' report; a five-page report opens as 1 to 5.
        ldlg_test.PrinterSettings.MaximumPage() = li_maxpage  '最大ページ数取得
        ldlg_test.PrinterSettings.MinimumPage() = 1           '最小ページ数を設定
        ldlg_test.PrinterSettings.FromPage() = 1              '開始ページを設定
        ldlg_test.PrinterSettings.ToPage() = li_maxpage       '終了ページを設定

        With ldlg_test
            .AllowPrintToFile = False
            .AllowSelection = True
            .AllowSomePages = True
            ' Copies starts at 1. After OK, the chosen value is written to
            ' DataWindow.Print.Copies.
            .PrinterSettings.Copies = 1
            .ShowHelp = True
        End With

        '-- 印刷ダイアログボックスを表示
        If ldlg_test.ShowDialog() = DialogResult.OK Then

            '選択した部数を反映
            dw_1.Modify("DataWindow.Print.Copies = " & ldlg_test.PrinterSettings.Copies.ToString)

            Dim ls_peartrans As String      '丁合の設定用（一時変数）
            Dim li_lastrow As Integer       'データウィンドウの一番最後のページの行数を受け取る
            Dim ls_page As String           '印刷ページ指定用変数
            Select Case ldlg_test.PrinterSettings.PrintRange
                '1-1.全ページ
                Case PrintRange.AllPages
                    ' An empty range string makes the DataWindow print every page.
                    ls_page = ""
                    '1-2.現在のページのみ
                Case PrintRange.Selection
                    Try
                        ' LastRowOnPage gives the last row visible in the control, and page()
                        ' evaluated at that row gives its page number. For example, row 57 on page
                        ' 3 yields the range "3". If the row number cannot be converted, the catch
                        ' leaves the range empty and every page prints.
                        li_lastrow = Convert.ToInt32(dw_1.Describe("Datawindow.LastRowOnPage"))
                        ls_page = dw_1.Describe("Evaluate('page()', " & li_lastrow.ToString & ")")
                    Catch ex As Exception
                        ls_page = ""
                    End Try
                    '1-3ページ指定
                Case PrintRange.SomePages
                    ' Builds "from-to"; pages 2 to 5 give "2-5". The dialog keeps both numbers
                    ' within 1 and the MaximumPage set above.
                    ls_page = ldlg_test.PrinterSettings.FromPage.ToString & "-" & ldlg_test.PrinterSettings.ToPage.ToString
            End Select

            '印刷ページ指定　セット
            dw_1.Modify("DataWindow.Print.Page.Range = '" + ls_page + "'")

            '丁合、部単位に印刷

            Select Case ldlg_test.PrinterSettings.Collate
                ' Collate False sends "no". Collate True matches li_allPageFlg, which is True, and
                ' sends "yes".
                Case False
                    ls_peartrans = "no"
                Case li_allPageFlg
                    ls_peartrans = "yes"
            End Select

            dw_1.Modify("DataWindow.Print.Collate = " + ls_peartrans)

            ' The printer picked in the dialog is written into the DataWindow's PrinterName,
            ' because the PrintDialog itself never prints.
            dw_1.Modify("DataWindow.Print.PrinterName = '" + ldlg_test.PrinterSettings.PrinterName + "'")

            'データウィンドウの印刷メソッド
            Try
                ' A print failure is caught and reported in a message box with the exception text.
                ' The form stays open, and the print settings applied above remain on the
                ' DataWindow.
                dw_1.Print(True)
            Catch ex As Exception
                MessageBox.Show("印刷に失敗しました。" & vbCrLf & ex.Message)
            End Try

        End If

        ' Reached after both OK and Cancel, so the dialog is disposed either way.
        ldlg_test.Dispose()
    End Sub

    ''' <summary>
    ''' Load runs when Show is first called, so the opener must set dw_name, dw_library and w_title
    ''' before Show. The array a is not needed until ue_retrieve.
    ''' </summary>
    Private Sub w_base_preview_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call wf_InitialSetup()              '初期処理

    End Sub

    ''' <summary>
    ''' Builds the paper label in txt_yousi from the two codes read in wf_InitialSetup, and sets pap
    ''' to the matching PaperKind. The size name is written first and the orientation mark appended:
    ''' size 9 with orientation 1 gives "A4-横", and size 12 with orientation 2 gives "B4-縦".
    ''' </summary>
    Private Sub yousi()
        Dim li_muki As Integer
        Dim li_size As Integer

        li_size = is_motoyousisize
        ' The label is cleared first. Size 0, or a code with no case, therefore leaves only the
        ' orientation mark (for example "-縦" for size 0 and orientation 2) and keeps pap
        ' unchanged.
        txt_yousi.Text = ""
        Select Case li_size
            Case 0
            Case 1 'DMPAPER_LETTER
                txt_yousi.Text = "Letter 8 1/2 x 11 インチ"
                pap = PaperKind.Letter
            Case 2 'DMPAPER_LETTERSMALL
                txt_yousi.Text = "LetterSmall 8 1/2 x 11 インチ"
                pap = PaperKind.LetterSmall
            Case 3 'DMPAPER_TABLOID
                txt_yousi.Text = "Tabloid 17 x 11 インチ"
                pap = PaperKind.Tabloid
            Case 4 'DMPAPER_LEDGER
                txt_yousi.Text = "Ledger 17 x 11 インチ"
                pap = PaperKind.Ledger
            Case 5 'DMPAPER_LEGAL
                txt_yousi.Text = "Legal 8 1/2 x 14 インチ"
                pap = PaperKind.Legal
            Case 6 'DMPAPER_STATEMENT
                txt_yousi.Text = "Statement 5 1/2 x 8 1/2 インチ"
                pap = PaperKind.Statement
            Case 7 'DMPAPER_EXECUTIVE
                txt_yousi.Text = "Executive 7 1/4 x 10 1/2 インチ"
                pap = PaperKind.Executive
            Case 8 'DMPAPER_A3
                txt_yousi.Text = "A3"
                pap = PaperKind.A3
            Case 9 'DMPAPER_A4
                txt_yousi.Text = "A4"
                pap = PaperKind.A4
            Case 10 'DMPAPER_A4SMALL
                txt_yousi.Text = "A4 Small"
                pap = PaperKind.A4Small
            Case 11 'DMPAPER_A5
                txt_yousi.Text = "A5"
                pap = PaperKind.A5
            Case 12 'DMPAPER_B4
                txt_yousi.Text = "B4"
                pap = PaperKind.B4
            Case 13 'DMPAPER_B5
                txt_yousi.Text = "B5"
                pap = PaperKind.B5
            Case 14 'DMPAPER_FOLIO
                txt_yousi.Text = "Folio 8 1/2 x 13 インチ"
                pap = PaperKind.Folio
            Case 15 'DMPAPER_QUARTO
                txt_yousi.Text = "Quarto 215 x 275 mm"
                pap = PaperKind.Quarto
            Case 16 'DMPAPER_10X14
                txt_yousi.Text = "10 x 14 インチ"
                pap = PaperKind.Standard10x14
            Case 17 'DMPAPER_11X17
                txt_yousi.Text = "11 x 17 インチ"
                pap = PaperKind.Standard11x17
            Case 18 'DMPAPER_NOTE
                txt_yousi.Text = "Note 8 1/2 x 11 インチ"
                pap = PaperKind.Note
            Case 19 'DMPAPER_ENV_9
                txt_yousi.Text = "Envelope #9 3 7/8 x 8 7/8"
                pap = PaperKind.Number9Envelope
            Case 20 'DMPAPER_ENV_10
                txt_yousi.Text = "Envelope #10 4 1/8 x 9 1/2"
                pap = PaperKind.Number10Envelope
            Case 21 'DMPAPER_ENV_11
                txt_yousi.Text = "Envelope #11 4 1/2 x 10 3/8"
                pap = PaperKind.Number11Envelope
            Case 22 'DMPAPER_ENV_12
                txt_yousi.Text = "Envelope #12 4 x 11 1/276"
                pap = PaperKind.Number12Envelope
            Case 23 'DMPAPER_ENV_14
                txt_yousi.Text = "Envelope #14 5 x 11 1/2"
                pap = PaperKind.Number14Envelope
            Case 24 'DMPAPER_CSHEET
                txt_yousi.Text = "C size sheet"
                pap = PaperKind.CSheet
            Case 25 'DMPAPER_DSHEET
                txt_yousi.Text = "D size sheet"
                pap = PaperKind.DSheet
            Case 26 'DMPAPER_ESHEET
                txt_yousi.Text = "E size sheet"
                pap = PaperKind.ESheet
            Case 27 'DMPAPER_ENV_DL
                txt_yousi.Text = "Envelope DL 110 x 220 mm"
                pap = PaperKind.DLEnvelope
            Case 28 'DMPAPER_ENV_C5
                txt_yousi.Text = "Envelope C5 162 x 229 mm"
                pap = PaperKind.C5Envelope
            Case 29 'DMPAPER_ENV_C3
                txt_yousi.Text = "Envelope C3 324 x 458 mm"
                pap = PaperKind.C3Envelope
            Case 30 'DMPAPER_ENV_C4
                txt_yousi.Text = "Envelope C4 229 x 324 mm"
                pap = PaperKind.C4Envelope
            Case 31 'DMPAPER_ENV_C6
                txt_yousi.Text = "Envelope C6 114 x 162 mm"
                pap = PaperKind.C6Envelope
            Case 32 'DMPAPER_ENV_C65
                txt_yousi.Text = "Envelope C65 114 x 229 mm"
                pap = PaperKind.C65Envelope
            Case 33 'DMPAPER_ENV_B4
                txt_yousi.Text = "Envelope B4 250 x 353 mm"
                pap = PaperKind.B4Envelope
            Case 34 'DMPAPER_ENV_B5
                txt_yousi.Text = "Envelope B5 176 x 250 mm"
                pap = PaperKind.B5Envelope
            Case 35 'DMPAPER_ENV_B6
                txt_yousi.Text = "Envelope B6 176 x 125 mm"
                pap = PaperKind.B6Envelope
            Case 36 'DMPAPER_ENV_ITALY
                txt_yousi.Text = "Envelope 110 x 230 mm"
                pap = PaperKind.ItalyEnvelope
            Case 37 'DMPAPER_ENV_MONARCH
                txt_yousi.Text = "Envelope Monarch 3.875 x 7.5 インチ"
                pap = PaperKind.MonarchEnvelope
            Case 38 'DMPAPER_ENV_PERSONAL
                txt_yousi.Text = "6 3/4 Envelope 3 5/8 x 6 1/2 インチ"
                pap = PaperKind.PersonalEnvelope
            Case 39 'DMPAPER_FANFOLD_US
                txt_yousi.Text = "US Std Fanfold 14 7/8 x 11 インチ"
                pap = PaperKind.USStandardFanfold
            Case 40 'DMPAPER_FANFOLD_STD_GERMAN
                txt_yousi.Text = "German Std Fanfold 8 1/2 x 12 インチ"
                pap = PaperKind.GermanStandardFanfold
            Case 41 'DMPAPER_FANFOLD_LGL_GERMAN
                txt_yousi.Text = "German Legal Fanfold 8 1/2 x 13 インチ"
                pap = PaperKind.GermanLegalFanfold
            ' 256 is the only code above 41 that has a case; it maps to PaperKind.Custom.
            Case 256 'DMPAPER_USER
                txt_yousi.Text = "ユーザ定義用紙サイズ"
                pap = PaperKind.Custom
        End Select

        ' Orientation codes other than 1 and 2 add nothing, leaving just the size name.
        li_muki = is_motoyousimuki
        Select Case li_muki
            Case 1
                txt_yousi.Text = txt_yousi.Text & "-横"                '横
            Case 2
                txt_yousi.Text = txt_yousi.Text & "-縦"                '縦
        End Select
    End Sub


    ''' <summary>
    ''' Sets the caption and library list, then picks the DataWindow object from dw_name. The three
    ''' Select Case blocks cover the syukei, juni and suii names. Their prefixes do not overlap, so
    ''' at most one block assigns an object; if none does, the designer's object stays. The suii
    ''' lists spell tokubun where the other two use tokuibunrui, matching the names their drill-down
    ''' routines send.
    ''' </summary>
    Private Sub wf_InitialSetup()

        Me.Text = w_title
        ' The library list is set before any object is assigned, so the object can be found in
        ' those libraries.
        dw_1.LibraryList = dw_library

        Select Case dw_name

            Case "d_syukei_course", "d_syukei_tokubun", "d_syukei_tokui"
                dw_1.DataWindowObject = "d_syukei_meisai"
            Case "d_syukei_course_tokui", "d_syukei_course_tokuibunrui", "d_syukei_tokuibunrui_course", "d_syukei_tokuibunrui_tokui"
                dw_1.DataWindowObject = "d_syukei_bun1_meisai"
            Case "d_syukei_course_tokuibunrui_tokui", "d_syukei_tokuibunrui_course_tokui"
                dw_1.DataWindowObject = "d_syukei_bun1_bun2_meisai"
            Case "d_syukei_kojo", "d_syukei_syobun", "d_syukei_syohin"
                dw_1.DataWindowObject = "d_syukei_meisai_syohin"
            Case "d_syukei_kojo_syobun", "d_syukei_kojo_syohin", "d_syukei_syobun_kojo", "d_syukei_syobun_syohin", "d_syukei_tokui_syohin"
                dw_1.DataWindowObject = "d_syukei_bun1_meisai_syohin"
            Case "d_syukei_kojo_syobun_syohin", "d_syukei_syobun_kojo_syohin", "d_syukei_tokui_syobun_syohin"
                dw_1.DataWindowObject = "d_syukei_bun1_bun2_meisai_syohin"
        End Select

        Select Case dw_name

            Case "d_juni_course", "d_juni_tokubun", "d_juni_tokui"
                dw_1.DataWindowObject = "d_juni_meisai"
            Case "d_juni_course_tokui", "d_juni_course_tokuibunrui", "d_juni_tokuibunrui_course", "d_juni_tokuibunrui_tokui"
                dw_1.DataWindowObject = "d_juni_bun1_meisai"
            Case "d_juni_course_tokuibunrui_tokui", "d_juni_tokuibunrui_course_tokui"
                dw_1.DataWindowObject = "d_juni_bun1_bun2_meisai"
            Case "d_juni_kojo", "d_juni_syobun", "d_juni_syohin"
                dw_1.DataWindowObject = "d_juni_meisai_syohin"
            Case "d_juni_kojo_syobun", "d_juni_kojo_syohin", "d_juni_syobun_kojo", "d_juni_syobun_syohin", "d_juni_tokui_syohin"
                dw_1.DataWindowObject = "d_juni_bun1_meisai_syohin"
            Case "d_juni_kojo_syobun_syohin", "d_juni_syobun_kojo_syohin", "d_juni_tokui_syobun_syohin"
                dw_1.DataWindowObject = "d_juni_bun1_bun2_meisai_syohin"
        End Select

        ' These suii choices are replaced in ue_retrieve, which rebuilds the object from the same
        ' names and adds the is_type suffix.
        Select Case dw_name

            Case "d_suii_course", "d_suii_tokubun", "d_suii_tokui"
                dw_1.DataWindowObject = "d_suii_meisai"
            Case "d_suii_course_tokui", "d_suii_course_tokubun", "d_suii_tokubun_course", "d_suii_tokubun_tokui"
                dw_1.DataWindowObject = "d_suii_bun1_meisai"
            Case "d_suii_course_tokubun_tokui", "d_suii_tokubun_course_tokui"
                dw_1.DataWindowObject = "d_suii_bun1_bun2_meisai"
            Case "d_suii_kojo", "d_suii_syobun", "d_suii_syohin"
                dw_1.DataWindowObject = "d_suii_meisai_syohin"
            Case "d_suii_kojo_syobun", "d_suii_kojo_syohin", "d_suii_syobun_kojo", "d_suii_syobun_syohin", "d_suii_tokui_syohin"
                dw_1.DataWindowObject = "d_suii_bun1_meisai_syohin"
            Case "d_suii_kojo_syobun_syohin", "d_suii_syobun_kojo_syohin", "d_suii_tokui_syobun_syohin"
                dw_1.DataWindowObject = "d_suii_bun1_bun2_meisai_syohin"
        End Select

        ' Binds SQLCA to the object just chosen. ue_retrieve binds again when it swaps the suii
        ' object.
        dw_1.SetTransaction(SQLCA)

        '===== 2004.10.18 CHANGE START =====================================================
        is_motoyousisize = Convert.ToInt32(dw_1.GetProperty("DataWindow.Print.Paper.Size"))
        ' Both codes are read from the object chosen above, before any "_z" replacement in
        ' ue_retrieve, so yousi reports the base object's paper settings. Convert.ToInt32 throws
        ' if GetProperty returns text that is not a number.
        is_motoyousimuki = Convert.ToInt32(dw_1.GetProperty("DataWindow.Print.Orientation"))
        '===== 2004.10.18 CHANGE E N D =====================================================
    End Sub

    ''' <summary>
    ''' Switches preview on, applies the zoom and ruler settings through Modify, and returns True.
    ''' Example: ai_zoom 150 with ai_rulers 0 produces "datawindow.Print.Preview.Zoom = 150" and
    ''' "datawindow.Print.Preview.Rulers = no". An ai_zoom of 50000 is first lowered to 32000. Both
    ''' callers pass 0 for rulers.
    ''' </summary>
    Private Function setpreview(ByVal ai_zoom As Decimal, ByVal ai_rulers As Integer) As Boolean

        Dim ls_ruler As String                  '書式用変数
        Dim ls_rtn As String                    '戻り値

        dw_1.Modify("datawindow.Print.Preview = Yes")
        ls_rtn = dw_1.Describe("datawindow.Print.Preview = Yes")

        '仮対応
        If ai_zoom > 32000 Then
            ai_zoom = 32000
        End If

        '倍率設定
        dw_1.Modify("datawindow.Print.Preview.Zoom = " + ai_zoom.ToString)

        '目盛設定
        Select Case ai_rulers
            Case 0
                ls_ruler = "no"
            Case 1
                ls_ruler = "yes"
        End Select
        dw_1.Modify("datawindow.Print.Preview.Rulers = " + ls_ruler)
        Return True

    End Function


    ''' <summary>
    ''' Highlights the clicked row only for reports that can be drilled into further. The listed
    ''' names are the ones whose branch in the drill-down routines has no statements, so they get no
    ''' highlight; Case Else also covers names this form does not know. Keep this list equal to the
    ''' one in dw_1_RowFocusChanged.
    ''' </summary>
    Private Sub dw_1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dw_1.Click
        ' A CurrentRow of 0 or less means no data row is current, for example after a click on an
        ' empty report, so nothing is selected.
        If dw_1.CurrentRow <= 0 Then Exit Sub
        Select Case dw_name
            Case "d_syukei_course_tokui", "d_juni_course_tokui", "d_suii_course_tokui", "d_syukei_course_tokuibunrui_tokui", "d_juni_course_tokuibunrui_tokui", "d_suii_course_tokubun_tokui", "d_syukei_tokuibunrui_course_tokui", "d_juni_tokuibunrui_course_tokui", "d_suii_tokubun_course_tokui", "d_syukei_tokuibunrui_tokui", "d_juni_tokuibunrui_tokui", "d_suii_tokubun_tokui", "d_syukei_kojo_syobun_syohin", "d_juni_kojo_syobun_syohin", "d_suii_kojo_syobun_syohin", "d_syukei_kojo_syohin", "d_juni_kojo_syohin", "d_suii_kojo_syohin", "d_syukei_syobun_kojo_syohin", "d_juni_syobun_kojo_syohin", "d_suii_syobun_kojo_syohin", "d_syukei_syobun_syohin", "d_juni_syobun_syohin", "d_suii_syobun_syohin", "d_syukei_syohin", "d_juni_syohin", "d_suii_syohin", "d_syukei_tokui_syobun_syohin", "d_juni_tokui_syobun_syohin", "d_suii_tokui_syobun_syohin", "d_syukei_tokui_syohin", "d_juni_tokui_syohin", "d_suii_tokui_syohin"
            Case Else
                dw_1.SelectRow(0, False)        '行選択解除
                dw_1.SelectRow(dw_1.CurrentRow, True)         '行選択
        End Select
    End Sub

    ''' <summary>
    ''' Opens the next, narrower syukei report for the double-clicked row. Each branch reads the
    ''' row's code (and bun1code where the report has a second level), asks w_drillselect to choose
    ''' when two next reports exist, and creates a new form. It then sets the new form's fields,
    ''' shows it so Load picks its object, builds its argument array and calls its ue_retrieve.
    ''' Branches with no statements are the last level, and a double-click there does nothing.
    ''' </summary>
    Private Sub syukeiretrieve()

        Dim ls_code As String

        Select Case dw_name
            Case "d_syukei_course"
                ' The row's code fills both a(3) and a(4) of the child.
                ls_code = dw_1.GetItemString(dw_1.CurrentRow, "code")

                Dim w_drillselect As New w_drillselect

                ' Two choices are offered. After ShowDialog, this code reads the outcome from
                ' ib_rt, ls_selectdw and ls_selecttitle.
                w_drillselect.ls_dwname2 = "d_syukei_course_tokui"
                w_drillselect.ls_title2 = "コース・得意先別売上集計表"
                w_drillselect.ls_dwname1 = "d_syukei_course_tokuibunrui"
                w_drillselect.ls_title1 = "コース・得意先分類別売上集計表"


                w_drillselect.ShowDialog()

                ' ib_rt False ends the drill-down before any child form exists. The dialog is
                ' disposed on this path; on the other path it is disposed only after its results
                ' have been copied into the child.
                If w_drillselect.ib_rt = False Then
                    w_drillselect.Dispose()
                    Exit Sub
                End If

                ' A new instance of this same form class, so the child has its own dw_1, flg and
                ' arguments and can be drilled into again.
                Dim w_base_preview As New w_base_preview_drilldown()

                w_base_preview.dw_name = w_drillselect.ls_selectdw
                w_base_preview.dw_library = dw_library
                w_base_preview.w_title = w_drillselect.ls_selecttitle

                ' The child joins the same MDI parent as this form, so it appears as a sibling
                ' window.
                w_base_preview.MdiParent = Me.MdiParent
                w_base_preview.flg = flg
                ' Show comes before the arguments because it triggers Load and wf_InitialSetup,
                ' which need only dw_name and dw_library. The array a is filled afterwards and
                ' first used by ue_retrieve.
                w_base_preview.Show()

                ' ReDim gives the child a fresh 12-slot array, indexes 0 to 11. Slot 0 gets the
                ' company code, 1 and 2 the row's startdt and enddt, then come three pairs, the
                ' report title in 9, a fixed literal in 10 and the report name in 11.
                ReDim w_base_preview.a(11)
                w_base_preview.a(0) = gs_companycd
                w_base_preview.a(1) = dw_1.GetItemDateTime(dw_1.CurrentRow, "startdt")
                w_base_preview.a(2) = dw_1.GetItemDateTime(dw_1.CurrentRow, "enddt")
                w_base_preview.a(3) = ls_code
                w_base_preview.a(4) = ls_code
                ' A pair not tied to the clicked row gets "" and "zzzzzz"; a pair tied to it gets
                ' the same code twice.
                w_base_preview.a(5) = ""
                w_base_preview.a(6) = "zzzzzz"
                w_base_preview.a(7) = ""
                w_base_preview.a(8) = "zzzzzz"
                w_base_preview.a(9) = w_drillselect.ls_selecttitle
                w_base_preview.a(10) = "コース"
                w_base_preview.a(11) = w_drillselect.ls_selectdw
                ' Disposed only now because a(9) and a(11) were still being read from the dialog.
                w_drillselect.Dispose()
                w_base_preview.ue_retrieve()

            ' No statements: d_syukei_course_tokui is a last level in the syukei chain.
            Case "d_syukei_course_tokui"
            Case "d_syukei_course_tokuibunrui"
                ' bun1code fills the first pair and code the second, the opposite order from the
                ' d_syukei_tokuibunrui_course branch.
                Dim ls_bun1 As String
                ls_bun1 = dw_1.GetItemString(dw_1.CurrentRow, "bun1code")
                ls_code = dw_1.GetItemString(dw_1.CurrentRow, "code")

                ' No dialog here, because this level has one fixed next report whose name and
                ' title are written directly into the child.
                Dim w_base_preview As New w_base_preview_drilldown()

                w_base_preview.dw_name = "d_syukei_course_tokuibunrui_tokui"
                w_base_preview.dw_library = dw_library
                w_base_preview.w_title = "コース・得意先分類・得意先別売上集計表"

                w_base_preview.flg = flg
                w_base_preview.MdiParent = Me.MdiParent
                w_base_preview.Show()

                ReDim w_base_preview.a(11)
                w_base_preview.a(0) = gs_companycd
                w_base_preview.a(1) = dw_1.GetItemDateTime(dw_1.CurrentRow, "startdt")
                w_base_preview.a(2) = dw_1.GetItemDateTime(dw_1.CurrentRow, "enddt")
                w_base_preview.a(3) = ls_bun1
                w_base_preview.a(4) = ls_bun1
                w_base_preview.a(5) = ls_code
                w_base_preview.a(6) = ls_code
                w_base_preview.a(7) = ""
                w_base_preview.a(8) = "zzzzzz"
                w_base_preview.a(9) = "コース・得意先分類・得意先別売上集計表"
                w_base_preview.a(10) = "コース"
                w_base_preview.a(11) = "d_syukei_course_tokuibunrui_tokui"
                w_base_preview.ue_retrieve()
            Case "d_syukei_course_tokuibunrui_tokui"
            Case "d_syukei_tokuibunrui_course"
                ' ls_tokuistcd is loaded from the bun1code column and goes to the second pair,
                ' after the row's code in the first.
                Dim ls_tokuistcd As String
                ls_code = dw_1.GetItemString(dw_1.CurrentRow, "code")
                ls_tokuistcd = dw_1.GetItemString(dw_1.CurrentRow, "bun1code")

                Dim w_base_preview As New w_base_preview_drilldown()

                w_base_preview.dw_name = "d_syukei_tokuibunrui_course_tokui"
                w_base_preview.dw_library = dw_library
                w_base_preview.w_title = "得意先分類・コース・得意先別売上集計表"

                w_base_preview.flg = flg
                w_base_preview.MdiParent = Me.MdiParent
                w_base_preview.Show()

                ReDim w_base_preview.a(11)
                w_base_preview.a(0) = gs_companycd
                w_base_preview.a(1) = dw_1.GetItemDateTime(dw_1.CurrentRow, "startdt")
                w_base_preview.a(2) = dw_1.GetItemDateTime(dw_1.CurrentRow, "enddt")
                w_base_preview.a(3) = ls_code
                w_base_preview.a(4) = ls_code
                w_base_preview.a(5) = ls_tokuistcd
                w_base_preview.a(6) = ls_tokuistcd
                w_base_preview.a(7) = ""
                w_base_preview.a(8) = "zzzzzz"
                w_base_preview.a(9) = "得意先分類・コース・得意先別売上集計表"
                w_base_preview.a(10) = "コース"
                w_base_preview.a(11) = "d_syukei_tokuibunrui_course_tokui"
                w_base_preview.ue_retrieve()
            Case "d_syukei_tokuibunrui_course_tokui"
            Case "d_syukei_tokuibunrui_tokui"
            ' The first pair is left open with "" and "zzzzzz", and the row's code goes to the
            ' second pair.
            Case "d_syukei_tokubun"
                ls_code = dw_1.GetItemString(dw_1.CurrentRow, "code")

                Dim w_drillselect As New w_drillselect

                w_drillselect.ls_dwname2 = "d_syukei_tokuibunrui_tokui"
                w_drillselect.ls_title2 = "得意先分類・得意先別売上集計表"
                w_drillselect.ls_dwname1 = "d_syukei_tokuibunrui_course"
                w_drillselect.ls_title1 = "得意先分類・コース別売上集計表"


                w_drillselect.ShowDialog()

                If w_drillselect.ib_rt = False Then
                    w_drillselect.Dispose()
                    Exit Sub
                End If

                Dim w_base_preview As New w_base_preview_drilldown()

                w_base_preview.dw_name = w_drillselect.ls_selectdw
                w_base_preview.dw_library = dw_library
                w_base_preview.w_title = w_drillselect.ls_selecttitle

                w_base_preview.flg = flg
                w_base_preview.MdiParent = Me.MdiParent
                w_base_preview.Show()

                ReDim w_base_preview.a(11)
                w_base_preview.a(0) = gs_companycd
                w_base_preview.a(1) = dw_1.GetItemDateTime(dw_1.CurrentRow, "startdt")
                w_base_preview.a(2) = dw_1.GetItemDateTime(dw_1.CurrentRow, "enddt")
                w_base_preview.a(3) = ""
                w_base_preview.a(4) = "zzzzzz"
                w_base_preview.a(5) = ls_code
                w_base_preview.a(6) = ls_code
                w_base_preview.a(7) = ""
                w_base_preview.a(8) = "zzzzzz"
                w_base_preview.a(9) = w_drillselect.ls_selecttitle
                w_base_preview.a(10) = "コース"
                w_base_preview.a(11) = w_drillselect.ls_selectdw
                w_drillselect.Dispose()
                w_base_preview.ue_retrieve()

            ' The tokui level goes straight to the product report, so the child gets the 14-slot
            ' layout. The row's code goes to the fourth pair, a(9) and a(10), with the title in
            ' 11, the literal in 12 and the report name in 13.
            Case "d_syukei_tokui"
                ls_code = dw_1.GetItemString(dw_1.CurrentRow, "code")

                Dim w_base_preview As New w_base_preview_drilldown()

                w_base_preview.dw_name = "d_syukei_tokui_syohin"
                w_base_preview.dw_library = dw_library
                w_base_preview.w_title = "得意先・商品別売上集計表"

                w_base_preview.flg = flg
                w_base_preview.MdiParent = Me.MdiParent
                w_base_preview.Show()

                ReDim w_base_preview.a(13)
                w_base_preview.a(0) = gs_companycd
                w_base_preview.a(1) = dw_1.GetItemDateTime(dw_1.CurrentRow, "startdt")
                w_base_preview.a(2) = dw_1.GetItemDateTime(dw_1.CurrentRow, "enddt")
                w_base_preview.a(3) = ""
                w_base_preview.a(4) = "zzzzzz"
                w_base_preview.a(5) = ""
                w_base_preview.a(6) = "zzzzzz"
                w_base_preview.a(7) = ""
                w_base_preview.a(8) = "zzzzzz"
                w_base_preview.a(9) = ls_code
                w_base_preview.a(10) = ls_code
                w_base_preview.a(11) = "得意先・商品別売上集計表"
                w_base_preview.a(12) = "コース"
                w_base_preview.a(13) = "d_syukei_tokui_syohin"
                w_base_preview.ue_retrieve()

            ' Both choices offered here map to *_meisai_syohin objects in wf_InitialSetup, so the
            ' child gets 14 slots whichever one is picked.
            Case "d_syukei_kojo"
                ls_code = dw_1.GetItemString(dw_1.CurrentRow, "code")

                Dim w_drillselect As New w_drillselect

                w_drillselect.ls_dwname1 = "d_syukei_kojo_syobun"
                w_drillselect.ls_title1 = "工場・商品分類別売上集計表"
                w_drillselect.ls_dwname2 = "d_syukei_kojo_syohin"
                w_drillselect.ls_title2 = "工場・商品別売上集計表"


                w_drillselect.ShowDialog()

                If w_drillselect.ib_rt = False Then
                    w_drillselect.Dispose()
                    Exit Sub
                End If

                Dim w_base_preview As New w_base_preview_drilldown()

                w_base_preview.dw_name = w_drillselect.ls_selectdw
                w_base_preview.dw_library = dw_library
                w_base_preview.w_title = w_drillselect.ls_selecttitle

                w_base_preview.flg = flg
                w_base_preview.MdiParent = Me.MdiParent
                w_base_preview.Show()

                ReDim w_base_preview.a(13)
                w_base_preview.a(0) = gs_companycd
                w_base_preview.a(1) = dw_1.GetItemDateTime(dw_1.CurrentRow, "startdt")
                w_base_preview.a(2) = dw_1.GetItemDateTime(dw_1.CurrentRow, "enddt")
                w_base_preview.a(3) = ls_code
                w_base_preview.a(4) = ls_code
                w_base_preview.a(5) = ""
                w_base_preview.a(6) = "zzzzzz"
                w_base_preview.a(7) = ""
                w_base_preview.a(8) = "zzzzzz"
                w_base_preview.a(9) = ""
                w_base_preview.a(10) = "zzzzzz"
                w_base_preview.a(11) = w_drillselect.ls_selecttitle
                w_base_preview.a(12) = "コース"
                w_base_preview.a(13) = w_drillselect.ls_selectdw
                w_drillselect.Dispose()
                w_base_preview.ue_retrieve()
            Case "d_syukei_kojo_syobun"
                Dim ls_bun1 As String
                ls_bun1 = dw_1.GetItemString(dw_1.CurrentRow, "bun1code")
                ls_code = dw_1.GetItemString(dw_1.CurrentRow, "code")

                Dim w_base_preview As New w_base_preview_drilldown()

                w_base_preview.dw_name = "d_syukei_kojo_syobun_syohin"
                w_base_preview.dw_library = dw_library
                w_base_preview.w_title = "工場・商品分類・商品別売上集計表"

                w_base_preview.flg = flg
                w_base_preview.MdiParent = Me.MdiParent
                w_base_preview.Show()

                ' The second ReDim replaces the array from the first, so the child ends up with 14
                ' slots.
                ReDim w_base_preview.a(8)
                ReDim w_base_preview.a(13)
                w_base_preview.a(0) = gs_companycd
                w_base_preview.a(1) = dw_1.GetItemDateTime(dw_1.CurrentRow, "startdt")
                w_base_preview.a(2) = dw_1.GetItemDateTime(dw_1.CurrentRow, "enddt")
                w_base_preview.a(3) = ls_bun1
                w_base_preview.a(4) = ls_bun1
                w_base_preview.a(5) = ls_code
                w_base_preview.a(6) = ls_code
                w_base_preview.a(7) = ""
                w_base_preview.a(8) = "zzzzzz"
                w_base_preview.a(9) = ""
                w_base_preview.a(10) = "zzzzzz"
                w_base_preview.a(11) = "工場・商品分類・商品別売上集計表"
                w_base_preview.a(12) = "コース"
                w_base_preview.a(13) = "d_syukei_kojo_syobun_syohin"
                w_base_preview.ue_retrieve()
            Case "d_syukei_kojo_syobun_syohin"
            Case "d_syukei_kojo_syohin"
            ' Here code fills the first pair and bun1code the second, the reverse of the
            ' d_syukei_kojo_syobun branch.
            Case "d_syukei_syobun_kojo"
                ls_code = dw_1.GetItemString(dw_1.CurrentRow, "code")
                Dim ls_bun1 As String
                ls_bun1 = dw_1.GetItemString(dw_1.CurrentRow, "bun1code")

                Dim w_base_preview As New w_base_preview_drilldown()

                w_base_preview.dw_name = "d_syukei_syobun_kojo_syohin"
                w_base_preview.dw_library = dw_library
                w_base_preview.w_title = "商品分類・工場・商品別売上集計表"

                w_base_preview.flg = flg
                w_base_preview.MdiParent = Me.MdiParent
                w_base_preview.Show()

                ReDim w_base_preview.a(13)
                w_base_preview.a(0) = gs_companycd
                w_base_preview.a(1) = dw_1.GetItemDateTime(dw_1.CurrentRow, "startdt")
                w_base_preview.a(2) = dw_1.GetItemDateTime(dw_1.CurrentRow, "enddt")
                w_base_preview.a(3) = ls_code
                w_base_preview.a(4) = ls_code
                w_base_preview.a(5) = ls_bun1
                w_base_preview.a(6) = ls_bun1
                w_base_preview.a(7) = ""
                w_base_preview.a(8) = "zzzzzz"
                w_base_preview.a(9) = ""
                w_base_preview.a(10) = "zzzzzz"
                w_base_preview.a(11) = "商品分類・工場・商品別売上集計表"
                w_base_preview.a(12) = "コース"
                w_base_preview.a(13) = "d_syukei_syobun_kojo_syohin"
                w_base_preview.ue_retrieve()
            Case "d_syukei_syobun_kojo_syohin"
            Case "d_syukei_syobun_syohin"
            Case "d_syukei_syohin"
            ' The first pair stays open and the row's code goes to the second. Both offered
            ' reports take the 14-slot layout.
            Case "d_syukei_syobun"
                ls_code = dw_1.GetItemString(dw_1.CurrentRow, "code")

                Dim w_drillselect As New w_drillselect

                w_drillselect.ls_dwname2 = "d_syukei_syobun_syohin"
                w_drillselect.ls_title2 = "商品分類・商品別売上集計表"
                w_drillselect.ls_dwname1 = "d_syukei_syobun_kojo"
                w_drillselect.ls_title1 = "商品分類・工場別売上集計表"


                w_drillselect.ShowDialog()

                If w_drillselect.ib_rt = False Then
                    w_drillselect.Dispose()
                    Exit Sub
                End If

                Dim w_base_preview As New w_base_preview_drilldown()

                w_base_preview.dw_name = w_drillselect.ls_selectdw
                w_base_preview.dw_library = dw_library
                w_base_preview.w_title = w_drillselect.ls_selecttitle

                w_base_preview.flg = flg
                w_base_preview.MdiParent = Me.MdiParent
                w_base_preview.Show()

                ReDim w_base_preview.a(13)
                w_base_preview.a(0) = gs_companycd
                w_base_preview.a(1) = dw_1.GetItemDateTime(dw_1.CurrentRow, "startdt")
                w_base_preview.a(2) = dw_1.GetItemDateTime(dw_1.CurrentRow, "enddt")
                w_base_preview.a(3) = ""
                w_base_preview.a(4) = "zzzzzz"
                w_base_preview.a(5) = ls_code
                w_base_preview.a(6) = ls_code
                w_base_preview.a(7) = ""
                w_base_preview.a(8) = "zzzzzz"
                w_base_preview.a(9) = ""
                w_base_preview.a(10) = "zzzzzz"
                w_base_preview.a(11) = w_drillselect.ls_selecttitle
                w_base_preview.a(12) = "コース"
                w_base_preview.a(13) = w_drillselect.ls_selectdw
                w_drillselect.Dispose()
                w_base_preview.ue_retrieve()
            Case "d_syukei_tokui_syobun_syohin"
            Case "d_syukei_tokui_syohin"
        End Select
    End Sub

    ''' <summary>
    ''' Same drill-down steps as syukeiretrieve, applied to the juni names, with one addition: each
    ''' child also receives juni, so its rank filter uses the same limit as this form. The argument
    ''' layouts are the same 12 and 14 slots, with the same slot meanings.
    ''' </summary>
    Private Sub juniretrieve()

        Dim ls_code As String

        Select Case dw_name
            Case "d_juni_course"
                ls_code = dw_1.GetItemString(dw_1.CurrentRow, "code")

                Dim w_drillselect As New w_drillselect

                w_drillselect.ls_dwname2 = "d_juni_course_tokui"
                w_drillselect.ls_title2 = "コース・得意先別売上順位表"
                w_drillselect.ls_dwname1 = "d_juni_course_tokuibunrui"
                w_drillselect.ls_title1 = "コース・得意先分類別売上順位表"


                w_drillselect.ShowDialog()

                If w_drillselect.ib_rt = False Then
                    w_drillselect.Dispose()
                    Exit Sub
                End If

                Dim w_base_preview As New w_base_preview_drilldown()

                w_base_preview.dw_name = w_drillselect.ls_selectdw
                w_base_preview.dw_library = dw_library
                w_base_preview.w_title = w_drillselect.ls_selecttitle

                w_base_preview.flg = flg
                ' Copied before Show and ue_retrieve, because ue_retrieve filters with it right
                ' after the fetch.
                w_base_preview.juni = juni
                w_base_preview.MdiParent = Me.MdiParent
                w_base_preview.Show()

                ReDim w_base_preview.a(11)
                w_base_preview.a(0) = gs_companycd
                w_base_preview.a(1) = dw_1.GetItemDateTime(dw_1.CurrentRow, "startdt")
                w_base_preview.a(2) = dw_1.GetItemDateTime(dw_1.CurrentRow, "enddt")
                w_base_preview.a(3) = ls_code
                w_base_preview.a(4) = ls_code
                w_base_preview.a(5) = ""
                w_base_preview.a(6) = "zzzzzz"
                w_base_preview.a(7) = ""
                w_base_preview.a(8) = "zzzzzz"
                w_base_preview.a(9) = w_drillselect.ls_selecttitle
                w_base_preview.a(10) = "コース"
                w_base_preview.a(11) = w_drillselect.ls_selectdw
                w_drillselect.Dispose()
                w_base_preview.ue_retrieve()

            Case "d_juni_course_tokui"
            Case "d_juni_course_tokuibunrui"
                Dim ls_bun1 As String
                ls_bun1 = dw_1.GetItemString(dw_1.CurrentRow, "bun1code")
                ls_code = dw_1.GetItemString(dw_1.CurrentRow, "code")

                Dim w_base_preview As New w_base_preview_drilldown()

                w_base_preview.dw_name = "d_juni_course_tokuibunrui_tokui"
                w_base_preview.dw_library = dw_library
                w_base_preview.w_title = "コース・得意先分類・得意先別売上順位表"

                w_base_preview.flg = flg
                w_base_preview.juni = juni
                w_base_preview.MdiParent = Me.MdiParent
                w_base_preview.Show()

                ReDim w_base_preview.a(11)
                w_base_preview.a(0) = gs_companycd
                w_base_preview.a(1) = dw_1.GetItemDateTime(dw_1.CurrentRow, "startdt")
                w_base_preview.a(2) = dw_1.GetItemDateTime(dw_1.CurrentRow, "enddt")
                w_base_preview.a(3) = ls_bun1
                w_base_preview.a(4) = ls_bun1
                w_base_preview.a(5) = ls_code
                w_base_preview.a(6) = ls_code
                w_base_preview.a(7) = ""
                w_base_preview.a(8) = "zzzzzz"
                w_base_preview.a(9) = "コース・得意先分類・得意先別売上順位表"
                w_base_preview.a(10) = "コース"
                w_base_preview.a(11) = "d_juni_course_tokuibunrui_tokui"
                w_base_preview.ue_retrieve()
            Case "d_juni_course_tokuibunrui_tokui"
            Case "d_juni_tokuibunrui_course"
                Dim ls_tokuistcd As String
                ls_code = dw_1.GetItemString(dw_1.CurrentRow, "code")
                ls_tokuistcd = dw_1.GetItemString(dw_1.CurrentRow, "bun1code")

                Dim w_base_preview As New w_base_preview_drilldown()

                w_base_preview.dw_name = "d_juni_tokuibunrui_course_tokui"
                w_base_preview.dw_library = dw_library
                w_base_preview.w_title = "得意先分類・コース・得意先別売上順位表"

                w_base_preview.flg = flg
                w_base_preview.juni = juni
                w_base_preview.MdiParent = Me.MdiParent
                w_base_preview.Show()

                ReDim w_base_preview.a(11)
                w_base_preview.a(0) = gs_companycd
                w_base_preview.a(1) = dw_1.GetItemDateTime(dw_1.CurrentRow, "startdt")
                w_base_preview.a(2) = dw_1.GetItemDateTime(dw_1.CurrentRow, "enddt")
                w_base_preview.a(3) = ls_code
                w_base_preview.a(4) = ls_code
                w_base_preview.a(5) = ls_tokuistcd
                w_base_preview.a(6) = ls_tokuistcd
                w_base_preview.a(7) = ""
                w_base_preview.a(8) = "zzzzzz"
                w_base_preview.a(9) = "得意先分類・コース・得意先別売上順位表"
                w_base_preview.a(10) = "コース"
                w_base_preview.a(11) = "d_juni_tokuibunrui_course_tokui"
                w_base_preview.ue_retrieve()
            Case "d_juni_tokuibunrui_course_tokui"
            Case "d_juni_tokuibunrui_tokui"
            Case "d_juni_tokubun"
                ls_code = dw_1.GetItemString(dw_1.CurrentRow, "code")

                Dim w_drillselect As New w_drillselect

                w_drillselect.ls_dwname2 = "d_juni_tokuibunrui_tokui"
                w_drillselect.ls_title2 = "得意先分類・得意先別売上順位表"
                w_drillselect.ls_dwname1 = "d_juni_tokuibunrui_course"
                w_drillselect.ls_title1 = "得意先分類・コース別売上順位表"


                w_drillselect.ShowDialog()

                If w_drillselect.ib_rt = False Then
                    w_drillselect.Dispose()
                    Exit Sub
                End If
                Dim w_base_preview As New w_base_preview_drilldown()

                w_base_preview.dw_name = w_drillselect.ls_selectdw
                w_base_preview.dw_library = dw_library
                w_base_preview.w_title = w_drillselect.ls_selecttitle

                w_base_preview.flg = flg
                w_base_preview.juni = juni
                w_base_preview.MdiParent = Me.MdiParent
                w_base_preview.Show()

                ReDim w_base_preview.a(11)
                w_base_preview.a(0) = gs_companycd
                w_base_preview.a(1) = dw_1.GetItemDateTime(dw_1.CurrentRow, "startdt")
                w_base_preview.a(2) = dw_1.GetItemDateTime(dw_1.CurrentRow, "enddt")
                w_base_preview.a(3) = ""
                w_base_preview.a(4) = "zzzzzz"
                w_base_preview.a(5) = ls_code
                w_base_preview.a(6) = ls_code
                w_base_preview.a(7) = ""
                w_base_preview.a(8) = "zzzzzz"
                w_base_preview.a(9) = w_drillselect.ls_selecttitle
                w_base_preview.a(10) = "コース"
                w_base_preview.a(11) = w_drillselect.ls_selectdw
                w_drillselect.Dispose()
                w_base_preview.ue_retrieve()

            ' The tokui level again goes to the 14-slot product layout, with the row's code in
            ' a(9) and a(10).
            Case "d_juni_tokui"
                ls_code = dw_1.GetItemString(dw_1.CurrentRow, "code")
                Dim w_base_preview As New w_base_preview_drilldown()

                w_base_preview.dw_name = "d_juni_tokui_syohin"
                w_base_preview.dw_library = dw_library
                w_base_preview.w_title = "得意先・商品別売上順位表"

                w_base_preview.flg = flg
                w_base_preview.juni = juni
                w_base_preview.MdiParent = Me.MdiParent
                w_base_preview.Show()

                ReDim w_base_preview.a(13)
                w_base_preview.a(0) = gs_companycd
                w_base_preview.a(1) = dw_1.GetItemDateTime(dw_1.CurrentRow, "startdt")
                w_base_preview.a(2) = dw_1.GetItemDateTime(dw_1.CurrentRow, "enddt")
                w_base_preview.a(3) = ""
                w_base_preview.a(4) = "zzzzzz"
                w_base_preview.a(5) = ""
                w_base_preview.a(6) = "zzzzzz"
                w_base_preview.a(7) = ""
                w_base_preview.a(8) = "zzzzzz"
                w_base_preview.a(9) = ls_code
                w_base_preview.a(10) = ls_code
                w_base_preview.a(11) = "得意先・商品別売上順位表"
                w_base_preview.a(12) = "コース"
                w_base_preview.a(13) = "d_juni_tokui_syohin"
                w_base_preview.ue_retrieve()
            ' Both choices map to *_meisai_syohin objects, so the child gets 14 slots whichever is
            ' picked.
            Case "d_juni_kojo"
                ls_code = dw_1.GetItemString(dw_1.CurrentRow, "code")

                Dim w_drillselect As New w_drillselect

                w_drillselect.ls_dwname1 = "d_juni_kojo_syobun"
                w_drillselect.ls_title1 = "工場・商品分類別売上順位表"
                w_drillselect.ls_dwname2 = "d_juni_kojo_syohin"
                w_drillselect.ls_title2 = "工場・商品別売上順位表"


                w_drillselect.ShowDialog()

                If w_drillselect.ib_rt = False Then
                    w_drillselect.Dispose()
                    Exit Sub
                End If
                Dim w_base_preview As New w_base_preview_drilldown()

                w_base_preview.dw_name = w_drillselect.ls_selectdw
                w_base_preview.dw_library = dw_library
                w_base_preview.w_title = w_drillselect.ls_selecttitle

                w_base_preview.flg = flg
                w_base_preview.juni = juni
                w_base_preview.MdiParent = Me.MdiParent
                w_base_preview.Show()

                ReDim w_base_preview.a(13)
                w_base_preview.a(0) = gs_companycd
                w_base_preview.a(1) = dw_1.GetItemDateTime(dw_1.CurrentRow, "startdt")
                w_base_preview.a(2) = dw_1.GetItemDateTime(dw_1.CurrentRow, "enddt")
                w_base_preview.a(3) = ls_code
                w_base_preview.a(4) = ls_code
                w_base_preview.a(5) = ""
                w_base_preview.a(6) = "zzzzzz"
                w_base_preview.a(7) = ""
                w_base_preview.a(8) = "zzzzzz"
                w_base_preview.a(9) = ""
                w_base_preview.a(10) = "zzzzzz"
                w_base_preview.a(11) = w_drillselect.ls_selecttitle
                w_base_preview.a(12) = "コース"
                w_base_preview.a(13) = w_drillselect.ls_selectdw
                w_drillselect.Dispose()
                w_base_preview.ue_retrieve()
            Case "d_juni_kojo_syobun"
                Dim ls_bun1 As String
                ls_bun1 = dw_1.GetItemString(dw_1.CurrentRow, "bun1code")
                ls_code = dw_1.GetItemString(dw_1.CurrentRow, "code")
                Dim w_base_preview As New w_base_preview_drilldown()

                w_base_preview.dw_name = "d_juni_kojo_syobun_syohin"
                w_base_preview.dw_library = dw_library
                w_base_preview.w_title = "工場・商品分類・商品別売上順位表"

                w_base_preview.flg = flg
                w_base_preview.juni = juni
                w_base_preview.MdiParent = Me.MdiParent
                w_base_preview.Show()

                ReDim w_base_preview.a(13)
                w_base_preview.a(0) = gs_companycd
                w_base_preview.a(1) = dw_1.GetItemDateTime(dw_1.CurrentRow, "startdt")
                w_base_preview.a(2) = dw_1.GetItemDateTime(dw_1.CurrentRow, "enddt")
                w_base_preview.a(3) = ls_bun1
                w_base_preview.a(4) = ls_bun1
                w_base_preview.a(5) = ls_code
                w_base_preview.a(6) = ls_code
                w_base_preview.a(7) = ""
                w_base_preview.a(8) = "zzzzzz"
                w_base_preview.a(9) = ""
                w_base_preview.a(10) = "zzzzzz"
                w_base_preview.a(11) = "工場・商品分類・商品別売上順位表"
                w_base_preview.a(12) = "コース"
                w_base_preview.a(13) = "d_juni_kojo_syobun_syohin"
                w_base_preview.ue_retrieve()
            ' Last-level juni reports: a double-click on them does nothing.
            Case "d_juni_kojo_syobun_syohin"
            Case "d_juni_kojo_syohin"
            Case "d_juni_syobun_kojo"
                ls_code = dw_1.GetItemString(dw_1.CurrentRow, "code")
                Dim ls_bun1 As String
                ls_bun1 = dw_1.GetItemString(dw_1.CurrentRow, "bun1code")

                Dim w_base_preview As New w_base_preview_drilldown()

                w_base_preview.dw_name = "d_juni_syobun_kojo_syohin"
                w_base_preview.dw_library = dw_library
                w_base_preview.w_title = "商品分類・工場・商品別売上順位表"

                w_base_preview.flg = flg
                w_base_preview.juni = juni
                w_base_preview.MdiParent = Me.MdiParent
                w_base_preview.Show()

                ReDim w_base_preview.a(13)
                w_base_preview.a(0) = gs_companycd
                w_base_preview.a(1) = dw_1.GetItemDateTime(dw_1.CurrentRow, "startdt")
                w_base_preview.a(2) = dw_1.GetItemDateTime(dw_1.CurrentRow, "enddt")
                w_base_preview.a(3) = ls_code
                w_base_preview.a(4) = ls_code
                w_base_preview.a(5) = ls_bun1
                w_base_preview.a(6) = ls_bun1
                w_base_preview.a(7) = ""
                w_base_preview.a(8) = "zzzzzz"
                w_base_preview.a(9) = ""
                w_base_preview.a(10) = "zzzzzz"
                w_base_preview.a(11) = "商品分類・工場・商品別売上順位表"
                w_base_preview.a(12) = "コース"
                w_base_preview.a(13) = "d_juni_syobun_kojo_syohin"
                w_base_preview.ue_retrieve()
            Case "d_juni_syobun_kojo_syohin"
            Case "d_juni_syobun_syohin"
            Case "d_juni_syohin"
            Case "d_juni_syobun"
                ls_code = dw_1.GetItemString(dw_1.CurrentRow, "code")

                Dim w_drillselect As New w_drillselect

                w_drillselect.ls_dwname2 = "d_juni_syobun_syohin"
                w_drillselect.ls_title2 = "商品分類・商品別売上順位表"
                w_drillselect.ls_dwname1 = "d_juni_syobun_kojo"
                w_drillselect.ls_title1 = "商品分類・工場別売上順位表"


                w_drillselect.ShowDialog()

                If w_drillselect.ib_rt = False Then
                    w_drillselect.Dispose()
                    Exit Sub
                End If

                Dim w_base_preview As New w_base_preview_drilldown()

                w_base_preview.dw_name = w_drillselect.ls_selectdw
                w_base_preview.dw_library = dw_library
                w_base_preview.w_title = w_drillselect.ls_selecttitle

                w_base_preview.flg = flg
                w_base_preview.juni = juni
                w_base_preview.MdiParent = Me.MdiParent
                w_base_preview.Show()

                ReDim w_base_preview.a(13)
                w_base_preview.a(0) = gs_companycd
                w_base_preview.a(1) = dw_1.GetItemDateTime(dw_1.CurrentRow, "startdt")
                w_base_preview.a(2) = dw_1.GetItemDateTime(dw_1.CurrentRow, "enddt")
                w_base_preview.a(3) = ""
                w_base_preview.a(4) = "zzzzzz"
                w_base_preview.a(5) = ls_code
                w_base_preview.a(6) = ls_code
                w_base_preview.a(7) = ""
                w_base_preview.a(8) = "zzzzzz"
                w_base_preview.a(9) = ""
                w_base_preview.a(10) = "zzzzzz"
                w_base_preview.a(11) = w_drillselect.ls_selecttitle
                w_base_preview.a(12) = "コース"
                w_base_preview.a(13) = w_drillselect.ls_selectdw
                w_drillselect.Dispose()
                w_base_preview.ue_retrieve()
            Case "d_juni_tokui_syobun_syohin"
            Case "d_juni_tokui_syohin"

        End Select
    End Sub

    ''' <summary>
    ''' Drill-down for the suii names. Children receive is_type instead of juni, and the arguments
    ''' carry one date, the row's month1. The layouts are 10 slots (pairs at 2-3, 4-5 and 6-7, title
    ''' in 8, report name in 9), or 12 slots for product-level reports (an extra pair at 8-9, title
    ''' in 10, name in 11). ue_retrieve in the child then adds the is_type suffix to that
    ''' report-name slot.
    ''' </summary>
    Private Sub suiiretrieve()

        Dim ls_code As String

        Select Case dw_name
            Case "d_suii_course"
                ls_code = dw_1.GetItemString(dw_1.CurrentRow, "code")

                Dim w_drillselect As New w_drillselect

                w_drillselect.ls_dwname2 = "d_suii_course_tokui"
                w_drillselect.ls_title2 = "コース・得意先別売上推移表"
                w_drillselect.ls_dwname1 = "d_suii_course_tokubun"
                w_drillselect.ls_title1 = "コース・得意先分類別売上推移表"


                w_drillselect.ShowDialog()

                If w_drillselect.ib_rt = False Then
                    w_drillselect.Dispose()
                    Exit Sub
                End If

                Dim w_base_preview As New w_base_preview_drilldown()

                w_base_preview.dw_name = w_drillselect.ls_selectdw
                w_base_preview.dw_library = dw_library
                w_base_preview.w_title = w_drillselect.ls_selecttitle
                w_base_preview.MdiParent = Me.MdiParent
                w_base_preview.flg = flg
                ' is_type must be set before ue_retrieve, which uses it to choose between the base
                ' and "_z" object and report name.
                w_base_preview.is_type = is_type
                w_base_preview.Show()

                ' Ten slots, so the report name lands in a(9), the slot that ue_retrieve edits for
                ' both objects offered here.
                ReDim w_base_preview.a(9)
                w_base_preview.a(0) = gs_companycd
                ' month1 of the clicked row is the only date passed; the suii arguments have no
                ' start and end pair.
                w_base_preview.a(1) = dw_1.GetItemDateTime(dw_1.CurrentRow, "month1")
                w_base_preview.a(2) = ls_code
                w_base_preview.a(3) = ls_code
                w_base_preview.a(4) = ""
                w_base_preview.a(5) = "zzzzzz"
                w_base_preview.a(6) = ""
                w_base_preview.a(7) = "zzzzzz"
                w_base_preview.a(8) = w_drillselect.ls_selecttitle
                w_base_preview.a(9) = w_drillselect.ls_selectdw
                w_drillselect.Dispose()
                w_base_preview.ue_retrieve()

            Case "d_suii_course_tokui"
            Case "d_suii_course_tokubun"
                Dim ls_bun1 As String
                ls_bun1 = dw_1.GetItemString(dw_1.CurrentRow, "bun1code")
                ls_code = dw_1.GetItemString(dw_1.CurrentRow, "code")

                Dim w_base_preview As New w_base_preview_drilldown()

                w_base_preview.dw_name = "d_suii_course_tokubun_tokui"
                w_base_preview.dw_library = dw_library
                w_base_preview.w_title = "コース・得意先分類・得意先別売上推移表"

                w_base_preview.flg = flg
                w_base_preview.is_type = is_type
                w_base_preview.MdiParent = Me.MdiParent
                w_base_preview.Show()

                ReDim w_base_preview.a(9)
                w_base_preview.a(0) = gs_companycd
                w_base_preview.a(1) = dw_1.GetItemDateTime(dw_1.CurrentRow, "month1")
                w_base_preview.a(2) = ls_bun1
                w_base_preview.a(3) = ls_bun1
                w_base_preview.a(4) = ls_code
                w_base_preview.a(5) = ls_code
                w_base_preview.a(6) = ""
                w_base_preview.a(7) = "zzzzzz"
                w_base_preview.a(8) = "コース・得意先分類・得意先別売上推移表"
                w_base_preview.a(9) = "d_suii_course_tokubun_tokui"
                w_base_preview.ue_retrieve()
            Case "d_suii_course_tokubun_tokui"
            ' Code fills the first pair and bun1code the second, the reverse of the
            ' d_suii_course_tokubun branch.
            Case "d_suii_tokubun_course"
                Dim ls_tokuistcd As String
                ls_code = dw_1.GetItemString(dw_1.CurrentRow, "code")
                ls_tokuistcd = dw_1.GetItemString(dw_1.CurrentRow, "bun1code")

                Dim w_base_preview As New w_base_preview_drilldown()

                w_base_preview.dw_name = "d_suii_tokubun_course_tokui"
                w_base_preview.dw_library = dw_library
                w_base_preview.w_title = "得意先分類・コース・得意先別売上推移表"

                w_base_preview.flg = flg
                w_base_preview.is_type = is_type
                w_base_preview.MdiParent = Me.MdiParent
                w_base_preview.Show()

                ReDim w_base_preview.a(9)
                w_base_preview.a(0) = gs_companycd
                w_base_preview.a(1) = dw_1.GetItemDateTime(dw_1.CurrentRow, "month1")
                w_base_preview.a(2) = ls_code
                w_base_preview.a(3) = ls_code
                w_base_preview.a(4) = ls_tokuistcd
                w_base_preview.a(5) = ls_tokuistcd
                w_base_preview.a(6) = ""
                w_base_preview.a(7) = "zzzzzz"
                w_base_preview.a(8) = "得意先分類・コース・得意先別売上推移表"
                w_base_preview.a(9) = "d_suii_tokubun_course_tokui"
                w_base_preview.ue_retrieve()

            Case "d_suii_tokubun_course_tokui"
            Case "d_suii_tokubun_tokui"
            Case "d_suii_tokubun"
                ls_code = dw_1.GetItemString(dw_1.CurrentRow, "code")

                Dim w_drillselect As New w_drillselect

                w_drillselect.ls_dwname2 = "d_suii_tokubun_tokui"
                w_drillselect.ls_title2 = "得意先分類・得意先別売上推移表"
                w_drillselect.ls_dwname1 = "d_suii_tokubun_course"
                w_drillselect.ls_title1 = "得意先分類・コース別売上推移表"


                w_drillselect.ShowDialog()

                If w_drillselect.ib_rt = False Then
                    w_drillselect.Dispose()
                    Exit Sub
                End If
                Dim w_base_preview As New w_base_preview_drilldown()

                w_base_preview.dw_name = w_drillselect.ls_selectdw
                w_base_preview.dw_library = dw_library
                w_base_preview.w_title = w_drillselect.ls_selecttitle

                w_base_preview.flg = flg
                w_base_preview.is_type = is_type
                w_base_preview.MdiParent = Me.MdiParent
                w_base_preview.Show()

                ReDim w_base_preview.a(9)
                w_base_preview.a(0) = gs_companycd
                w_base_preview.a(1) = dw_1.GetItemDateTime(dw_1.CurrentRow, "month1")
                w_base_preview.a(2) = ""
                w_base_preview.a(3) = "zzzzzz"
                w_base_preview.a(4) = ls_code
                w_base_preview.a(5) = ls_code
                w_base_preview.a(6) = ""
                w_base_preview.a(7) = "zzzzzz"
                w_base_preview.a(8) = w_drillselect.ls_selecttitle
                w_base_preview.a(9) = w_drillselect.ls_selectdw
                w_drillselect.Dispose()
                w_base_preview.ue_retrieve()

            ' Product-level target, so 12 slots: the row's code goes in a(8) and a(9), and the
            ' report name in a(11), the slot that ue_retrieve edits for d_suii_tokui_syohin.
            Case "d_suii_tokui"
                ls_code = dw_1.GetItemString(dw_1.CurrentRow, "code")

                Dim w_base_preview As New w_base_preview_drilldown()

                w_base_preview.dw_name = "d_suii_tokui_syohin"
                w_base_preview.dw_library = dw_library
                w_base_preview.w_title = "得意先・商品別売上推移表"

                w_base_preview.flg = flg
                w_base_preview.is_type = is_type
                w_base_preview.MdiParent = Me.MdiParent
                w_base_preview.Show()

                ReDim w_base_preview.a(11)
                w_base_preview.a(0) = gs_companycd
                w_base_preview.a(1) = dw_1.GetItemDateTime(dw_1.CurrentRow, "month1")
                w_base_preview.a(2) = ""
                w_base_preview.a(3) = "zzzzzz"
                w_base_preview.a(4) = ""
                w_base_preview.a(5) = "zzzzzz"
                w_base_preview.a(6) = ""
                w_base_preview.a(7) = "zzzzzz"
                w_base_preview.a(8) = ls_code
                w_base_preview.a(9) = ls_code
                w_base_preview.a(10) = "得意先・商品別売上推移表"
                w_base_preview.a(11) = "d_suii_tokui_syohin"
                w_base_preview.ue_retrieve()

            ' Both offered reports are in ue_retrieve's product lists, so the child gets 12 slots
            ' with the name in a(11).
            Case "d_suii_kojo"
                ls_code = dw_1.GetItemString(dw_1.CurrentRow, "code")

                Dim w_drillselect As New w_drillselect

                w_drillselect.ls_dwname1 = "d_suii_kojo_syobun"
                w_drillselect.ls_title1 = "工場・商品分類別売上推移表"
                w_drillselect.ls_dwname2 = "d_suii_kojo_syohin"
                w_drillselect.ls_title2 = "工場・商品別売上推移表"


                w_drillselect.ShowDialog()

                If w_drillselect.ib_rt = False Then
                    w_drillselect.Dispose()
                    Exit Sub
                End If
                Dim w_base_preview As New w_base_preview_drilldown()

                w_base_preview.dw_name = w_drillselect.ls_selectdw
                w_base_preview.dw_library = dw_library
                w_base_preview.w_title = w_drillselect.ls_selecttitle

                w_base_preview.flg = flg
                w_base_preview.is_type = is_type
                w_base_preview.MdiParent = Me.MdiParent
                w_base_preview.Show()

                ReDim w_base_preview.a(11)
                w_base_preview.a(0) = gs_companycd
                w_base_preview.a(1) = dw_1.GetItemDateTime(dw_1.CurrentRow, "month1")
                w_base_preview.a(2) = ls_code
                w_base_preview.a(3) = ls_code
                w_base_preview.a(4) = ""
                w_base_preview.a(5) = "zzzzzz"
                w_base_preview.a(6) = ""
                w_base_preview.a(7) = "zzzzzz"
                w_base_preview.a(8) = ""
                w_base_preview.a(9) = "zzzzzz"
                w_base_preview.a(10) = w_drillselect.ls_selecttitle
                w_base_preview.a(11) = w_drillselect.ls_selectdw
                w_drillselect.Dispose()
                w_base_preview.ue_retrieve()

            Case "d_suii_kojo_syobun"
                Dim ls_bun1 As String
                ls_bun1 = dw_1.GetItemString(dw_1.CurrentRow, "bun1code")
                ls_code = dw_1.GetItemString(dw_1.CurrentRow, "code")
                Dim w_base_preview As New w_base_preview_drilldown()

                w_base_preview.dw_name = "d_suii_kojo_syobun_syohin"
                w_base_preview.dw_library = dw_library
                w_base_preview.w_title = "工場・商品分類・商品別売上推移表"

                w_base_preview.flg = flg
                w_base_preview.is_type = is_type
                w_base_preview.MdiParent = Me.MdiParent
                w_base_preview.Show()

                ReDim w_base_preview.a(11)
                w_base_preview.a(0) = gs_companycd
                w_base_preview.a(1) = dw_1.GetItemDateTime(dw_1.CurrentRow, "month1")
                w_base_preview.a(2) = ls_bun1
                w_base_preview.a(3) = ls_bun1
                w_base_preview.a(4) = ls_code
                w_base_preview.a(5) = ls_code
                w_base_preview.a(6) = ""
                w_base_preview.a(7) = "zzzzzz"
                w_base_preview.a(8) = ""
                w_base_preview.a(9) = "zzzzzz"
                w_base_preview.a(10) = "工場・商品分類・商品別売上推移表"
                w_base_preview.a(11) = "d_suii_kojo_syobun_syohin"
                w_base_preview.ue_retrieve()
            Case "d_suii_kojo_syobun_syohin"
            Case "d_suii_kojo_syohin"
            Case "d_suii_syobun_kojo"
                ls_code = dw_1.GetItemString(dw_1.CurrentRow, "code")
                Dim ls_bun1 As String
                ls_bun1 = dw_1.GetItemString(dw_1.CurrentRow, "bun1code")

                Dim w_base_preview As New w_base_preview_drilldown()

                w_base_preview.dw_name = "d_suii_syobun_kojo_syohin"
                w_base_preview.dw_library = dw_library
                w_base_preview.w_title = "商品分類・工場・商品別売上推移表"

                w_base_preview.flg = flg
                w_base_preview.is_type = is_type
                w_base_preview.MdiParent = Me.MdiParent
                w_base_preview.Show()

                ReDim w_base_preview.a(11)
                w_base_preview.a(0) = gs_companycd
                w_base_preview.a(1) = dw_1.GetItemDateTime(dw_1.CurrentRow, "month1")
                w_base_preview.a(2) = ls_code
                w_base_preview.a(3) = ls_code
                w_base_preview.a(4) = ls_bun1
                w_base_preview.a(5) = ls_bun1
                w_base_preview.a(6) = ""
                w_base_preview.a(7) = "zzzzzz"
                w_base_preview.a(8) = ""
                w_base_preview.a(9) = "zzzzzz"
                w_base_preview.a(10) = "商品分類・工場・商品別売上推移表"
                w_base_preview.a(11) = "d_suii_syobun_kojo_syohin"
                w_base_preview.ue_retrieve()
            Case "d_suii_syobun_kojo_syohin"
            Case "d_suii_syobun_syohin"
            ' Last-level suii reports: a double-click on them does nothing.
            Case "d_suii_syohin"
            Case "d_suii_syobun"
                ls_code = dw_1.GetItemString(dw_1.CurrentRow, "code")
                Dim w_drillselect As New w_drillselect

                w_drillselect.ls_dwname2 = "d_suii_syobun_syohin"
                w_drillselect.ls_title2 = "商品分類・商品別売上推移表"
                w_drillselect.ls_dwname1 = "d_suii_syobun_kojo"
                w_drillselect.ls_title1 = "商品分類・工場別売上推移表"


                w_drillselect.ShowDialog()

                If w_drillselect.ib_rt = False Then
                    w_drillselect.Dispose()
                    Exit Sub
                End If

                Dim w_base_preview As New w_base_preview_drilldown()

                w_base_preview.dw_name = w_drillselect.ls_selectdw
                w_base_preview.dw_library = dw_library
                w_base_preview.w_title = w_drillselect.ls_selecttitle

                w_base_preview.flg = flg
                w_base_preview.is_type = is_type
                w_base_preview.MdiParent = Me.MdiParent
                w_base_preview.Show()

                ReDim w_base_preview.a(11)
                w_base_preview.a(0) = gs_companycd
                w_base_preview.a(1) = dw_1.GetItemDateTime(dw_1.CurrentRow, "month1")
                w_base_preview.a(2) = ""
                w_base_preview.a(3) = "zzzzzz"
                w_base_preview.a(4) = ls_code
                w_base_preview.a(5) = ls_code
                w_base_preview.a(6) = ""
                w_base_preview.a(7) = "zzzzzz"
                w_base_preview.a(8) = ""
                w_base_preview.a(9) = "zzzzzz"
                w_base_preview.a(10) = w_drillselect.ls_selecttitle
                w_base_preview.a(11) = w_drillselect.ls_selectdw
                w_drillselect.Dispose()
                w_base_preview.ue_retrieve()
            Case "d_suii_tokui_syobun_syohin"
            Case "d_suii_tokui_syohin"
        End Select
    End Sub


    ''' <summary>
    ''' Double-click dispatch by family. A CurrentRow of 0 or less skips it, so the drill-down
    ''' routines only read item values from an existing row.
    ''' </summary>
    Private Sub dw_1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dw_1.DoubleClick
        If dw_1.CurrentRow <= 0 Then Exit Sub
        Select Case flg
            Case 1
                syukeiretrieve()
            Case 2
                juniretrieve()
            Case 3
                suiiretrieve()
        End Select

    End Sub

    ''' <summary>
    ''' Moves the highlight with the row focus, using the row number carried by the event rather
    ''' than CurrentRow. The name list must match the one in dw_1_Click so that both handlers agree
    ''' on which reports highlight rows.
    ''' </summary>
    Private Sub dw_1_RowFocusChanged(ByVal sender As Object, ByVal e As Sybase.DataWindow.RowFocusChangedEventArgs) Handles dw_1.RowFocusChanged
        Select Case dw_name
            Case "d_syukei_course_tokui", "d_juni_course_tokui", "d_suii_course_tokui", "d_syukei_course_tokuibunrui_tokui", "d_juni_course_tokuibunrui_tokui", "d_suii_course_tokubun_tokui", "d_syukei_tokuibunrui_course_tokui", "d_juni_tokuibunrui_course_tokui", "d_suii_tokubun_course_tokui", "d_syukei_tokuibunrui_tokui", "d_juni_tokuibunrui_tokui", "d_suii_tokubun_tokui", "d_syukei_kojo_syobun_syohin", "d_juni_kojo_syobun_syohin", "d_suii_kojo_syobun_syohin", "d_syukei_kojo_syohin", "d_juni_kojo_syohin", "d_suii_kojo_syohin", "d_syukei_syobun_kojo_syohin", "d_juni_syobun_kojo_syohin", "d_suii_syobun_kojo_syohin", "d_syukei_syobun_syohin", "d_juni_syobun_syohin", "d_suii_syobun_syohin", "d_syukei_syohin", "d_juni_syohin", "d_suii_syohin", "d_syukei_tokui_syobun_syohin", "d_juni_tokui_syobun_syohin", "d_suii_tokui_syobun_syohin", "d_syukei_tokui_syohin", "d_juni_tokui_syohin", "d_suii_tokui_syohin"
            Case Else
                ' Clearing all highlights first leaves at most one row selected.
                dw_1.SelectRow(0, False)
                dw_1.SelectRow(e.RowNumber, True)

        End Select

    End Sub

    ''' <summary>
    ''' Scroll exceptions are caught and ignored, so a page button that cannot act leaves the view
    ''' unchanged without a message. The same holds for the previous, next and last buttons below.
    ''' </summary>
    Private Sub cb_top_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_top.Click
        Try
            dw_1.Scroll(Sybase.DataWindow.ScrollAction.ScrollToFirstPage)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cb_front_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_front.Click
        Try
            dw_1.Scroll(Sybase.DataWindow.ScrollAction.ScrollToPreviousPage)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cb_next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_next.Click
        Try
            dw_1.Scroll(Sybase.DataWindow.ScrollAction.ScrollToNextPage)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cb_last_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_last.Click
        Try
            dw_1.Scroll(Sybase.DataWindow.ScrollAction.ScrollToLastPage)
        Catch ex As Exception

        End Try
    End Sub
End Class
