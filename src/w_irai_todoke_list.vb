' Shows request records in a maximized form through a DataWindow control in print preview, narrows
' them with a LIKE filter on name, phone, kana or address chosen by radio buttons, and prints them
' through a standard print dialog. Load runs initial setup, which sets the title, binds the
' DataWindow object, sets the transaction, turns on preview and picks the default search mode, and
' then runs the first query. Every query clears the filter and retrieves from the database. It
' reapplies the filter only when at least one row came back. The extra filter from the
' additional-narrowing dialog is kept in a field and ANDed onto the radio-button filter on later
' queries.
Imports System.Drawing.Printing
Public Class w_irai_todoke_list
    Inherits System.Windows.Forms.Form
    '共通変数宣言
    Public dw_name, dw_library, w_title As String
    ''' <summary>
    ''' Preview zoom percentage; starts at 100, is replaced by the zoom dialog, and is reused
    ''' whenever preview is switched back on.
    ''' </summary>
    Public ii_magnification As Decimal = 100
    ''' <summary>
    ''' Tracks whether the DataWindow is in print preview; starts true because initial setup turns
    ''' preview on.
    ''' </summary>
    Public ib_preview As Boolean = True
    ''' <summary>
    ''' Extra filter expression from the additional-narrowing dialog, kept across queries until that
    ''' dialog is reopened or the all option clears it.
    ''' </summary>
    Dim is_add_filter As String
    Public pap As PaperKind

#Region " イベント処理 "
    Private Sub w_irai_todoke_list_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Maximized
        Me.Refresh()

        '初期処理
        Call wf_InitialSetup()

        '表示
        ue_query()
        ' The all-records handler is attached by hand only after the first query, so setting
        ' rb_all.Checked during initial setup does not start a second retrieve while loading.
        AddHandler rb_all.CheckedChanged, AddressOf Me.rb_all_CheckedChanged
    End Sub

    Private Sub cb_query_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_query.Click
        ue_query()
    End Sub

    '表示
    Private Sub ue_query()
        '表示処理を行う
        dw_1.SetFilter("")
        ' Drops any filter left from the previous query before retrieving again.
        dw_1.Filter()
        Dim retrieveth As Integer

        retrieveth = dw_1.Retrieve()
        ' A count of zero or below shows the no-data message and leaves the filter unapplied.
        If retrieveth <= 0 Then
            MessageBox.Show("指定された条件に該当するデータが存在しません。")
        Else
            wf_set_filter()
        End If
    End Sub

    Private Sub cb_preview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_preview.Click
        'preview
        ue_preview()
    End Sub

    Private Sub ue_preview()
        ' Toggles preview: when it is on, switches to normal display; when it is off, restores
        ' preview at the stored zoom with rulers off.
        If ib_preview Then
            dw_1.Modify("datawindow.Print.Preview = No")
            ib_preview = False
        Else
            setpreview(Me.ii_magnification, 0)
            ib_preview = True
        End If
    End Sub

    Private Sub cb_zoom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_zoom.Click
        '倍率ボタンクリック処理
        ue_zoom()
    End Sub

    '倍率変更
    Private Sub ue_zoom()
        Dim lw_zoom As New w_zoom             '倍率変更ウィンドウオブジェクト
        '倍率変更ウィンドウオープン
        lw_zoom.ShowDialog()

        ' ib_rt false means the zoom dialog was not confirmed, so nothing else changes.
        If lw_zoom.ib_rt = False Then                            '処理を続行するかどうかをチェック
            lw_zoom.Dispose()                        'ウィンドウの変数破棄
            Exit Sub                                 '処理終了
        End If
        Me.ii_magnification = lw_zoom.ii_zoom            '倍率を取得

        If IsNothing(Me.ii_magnification) Then                   '倍率がNULLかどうかをチェック
            Me.ii_magnification = 0
        End If

        ' A zoom of zero returns without touching the display.
        If Me.ii_magnification = 0 Then                          '倍率が0かどうかをチェック
            lw_zoom.Dispose()                        'ウィンドウの変数破棄
            Exit Sub                                 '処理終了
        End If

        '表示瞬間がきたないため用moveを移行
        lw_zoom.Dispose()                        'ウィンドウの変数破棄

        'データウィンドウ表示制御
        setpreview(Me.ii_magnification, 0)
        ' Zooming always leaves the form in preview, so the next preview click switches preview
        ' off.
        ib_preview = True
    End Sub

    Private Sub cb_print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_print.Click
        '印刷処理
        ue_print()
    End Sub

    '印刷
    Private Sub ue_print()
        '印刷フォームの表示
        Dim pdg As New PrintDialog()
        Dim ps As New PrinterSettings()

        pdg.PrinterSettings = ps
        pdg.PrinterSettings.PrintRange = Printing.PrintRange.AllPages

        Dim lastpage As Integer

        Try
            ' Evaluates pagecount() at the last row to get the total page count that bounds the
            ' dialog's page fields; if the result cannot be converted, 32767 is used as the upper
            ' bound.
            lastpage = Convert.ToInt32(dw_1.Describe("Evaluate('pagecount()', " + dw_1.RowCount.ToString + ")"))
        Catch ex As Exception
            lastpage = 32767
        End Try

        pdg.PrinterSettings.MaximumPage = lastpage
        pdg.PrinterSettings.MinimumPage = 1
        pdg.PrinterSettings.FromPage = 1
        pdg.PrinterSettings.ToPage = lastpage

        pdg.AllowPrintToFile = False
        ' Selection here is turned into the page currently on screen further down.
        pdg.AllowSelection = True
        pdg.AllowSomePages = True
        pdg.PrinterSettings.Copies = 1
        pdg.ShowHelp = True

        If pdg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim collate_str As String
            Dim print_range_str As String

            dw_1.Modify("DataWindow.Print.Copies = " + pdg.PrinterSettings.Copies.ToString)

            Select Case pdg.PrinterSettings.PrintRange
                Case PrintRange.AllPages
                    print_range_str = ""
                Case PrintRange.Selection
                    Dim p_page As Integer
                    Try
                        ' For Selection, page() is evaluated at the last row visible on screen, so
                        ' only that page is printed; on any error the range is left empty, which
                        ' prints all pages like AllPages.
                        p_page = Convert.ToInt32(dw_1.Describe("Datawindow.LastRowOnPage"))
                        print_range_str = dw_1.Describe("Evaluate('page()', " + p_page.ToString + ")")
                    Catch ex As Exception
                        print_range_str = ""
                    End Try
                Case PrintRange.SomePages
                    ' SomePages becomes a range string such as 2-5 from the dialog's From and To
                    ' pages.
                    print_range_str = pdg.PrinterSettings.FromPage.ToString + "-" + pdg.PrinterSettings.ToPage.ToString
            End Select

            ' The range is set on every print, so an empty string clears a range left from an
            ' earlier print.
            dw_1.Modify("DataWindow.Print.Page.Range = '" + print_range_str + "'")

            Select Case pdg.PrinterSettings.Collate
                Case False
                    collate_str = "no"
                Case True
                    collate_str = "yes"
            End Select

            dw_1.Modify("DataWindow.Print.Collate = " + collate_str)

            ' Sends the job to the printer chosen in the dialog.
            dw_1.Modify("DataWindow.Print.PrinterName = '" + pdg.PrinterSettings.PrinterName + "'")

            Try
                ' Print errors are shown in a message box instead of propagating.
                dw_1.Print(True)
            Catch ex As Exception
                MessageBox.Show("印刷に失敗しました。" & vbCrLf & ex.Message)
            End Try
        End If

        ' Disposes the dialog after both the OK and the cancel paths.
        pdg.Dispose()

    End Sub

    Private Sub cb_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_close.Click
        Me.Close()

    End Sub

#End Region
#Region "自作関数"

#Region "初期処理"
    ''' <summary>
    ''' Binds the DataWindow object named by dw_name from dw_library and connects it through SQLCA;
    ''' dw_name, dw_library and w_title are public fields the caller has to set before the form
    ''' loads.
    ''' </summary>
    Private Sub wf_InitialSetup()
        Dim lc_option As c_option
        Dim li_ret As Integer = 1
        Me.Text = w_title

        'DDDWにアソシエーションをセット
        dw_1.LibraryList = dw_library
        dw_1.DataWindowObject = dw_name

        'トランザクションオブジェクトのセット
        dw_1.SetTransaction(SQLCA)


        'preview
        setpreview(Me.ii_magnification, 0)

        '初期検索設定
        lc_option = New c_option
        ' SearchKey is called first, then cust_siborokomi_kbn picks the default option: codes 1 to
        ' 4 check a search field, set the IME mode for its text (hiragana for name and address,
        ' alpha for phone, katakana for kana) and focus the box, while any other value selects all
        ' records and disables the box.
        lc_option.SearchKey()
        Select Case lc_option.cust_siborokomi_kbn
            Case "1"    '氏名
                rb_name.Checked = True
                tx1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
                tx1.Select()
            Case "2"    'tel
                rb_tel.Checked = True
                tx1.ImeMode = System.Windows.Forms.ImeMode.Alpha
                tx1.Select()
            Case "3"    'カナ
                rb_kana.Checked = True
                tx1.ImeMode = System.Windows.Forms.ImeMode.Katakana
                tx1.Select()
            Case "4"    '住所
                rb_add.Checked = True
                tx1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
                tx1.Select()
            Case Else   '全件
                rb_all.Checked = True
                tx1.Enabled = False
                Me.cb_query.Select()
        End Select

    End Sub
#End Region
#Region "preview設定"
    ''' <summary>
    ''' Turns preview on, caps the zoom at 32000 (for example 50000 becomes 32000), sets rulers off
    ''' for 0 or on for 1, and returns True.
    ''' </summary>
    Private Function setpreview(ByVal ai_zoom As Decimal, ByVal ai_rulers As Integer) As Boolean
        dw_1.Modify("datawindow.Print.Preview = Yes")
        Dim modify_work As String = dw_1.Describe("datawindow.Print.Preview = Yes")
        If ai_zoom > 32000 Then
            ai_zoom = 32000
        End If
        dw_1.Modify("datawindow.Print.Preview.Zoom = " + ai_zoom.ToString)

        Dim rulers As String

        Select Case ai_rulers
            Case 0
                rulers = "no"
            Case 1
                rulers = "yes"
        End Select

        dw_1.Modify("datawindow.Print.Preview.Rulers = " + rulers)

        Return (True)
    End Function
#End Region
    ''' <summary>
    ''' Builds the filter from the checked option and the search text: an empty box gives %, which
    ''' matches any value, and otherwise the text is wrapped in %, so typing 03 with the phone
    ''' option gives irai_tel like '%03%'.
    ''' </summary>
    Private Sub wf_set_filter()
        'フィルターを設定する
        Dim filterstr, fil_name As String
        Dim opt As String

        If rb_all.Checked = True Then
            opt = "0"
        End If

        If rb_name.Checked = True Then
            opt = "1"
        End If

        If rb_tel.Checked = True Then
            opt = "2"
        End If

        If rb_kana.Checked = True Then
            opt = "3"
        End If

        If rb_add.Checked = True Then
            opt = "4"
        End If

        If tx1.Text = "" Then
            fil_name = "%"
        Else
            ' Text passes through dwescape before it is placed inside the quoted pattern.
            fil_name = "%" + dwescape(tx1.Text) + "%"
        End If

        Select Case opt
            Case "0"  '全件
                filterstr = ""
                ' Choosing all clears the extra filter too, so the whole retrieved set is shown.
                is_add_filter = ""
            Case "1"   '氏名
                filterstr = " irai_name like '" + fil_name + "'"
            Case "2"   'tel
                filterstr = " irai_tel like '" + fil_name + "'"
            Case "3"   'カナ
                filterstr = " irai_kana like '" + fil_name + "'"
            Case "4"   '住所
                filterstr = " irai_add like '" + fil_name + "'"
            Case Else
                filterstr = ""
        End Select

        ' When an extra filter exists, the option filter is wrapped in parentheses and ANDed with
        ' it, giving (irai_name like '%x%') and followed by the extra expression.
        If is_add_filter <> Nothing Or is_add_filter <> "" Then

            filterstr = " (" + filterstr + ") and " + is_add_filter
        End If

        dw_1.SetFilter(filterstr)
        dw_1.Filter()

        ' Sort and group recalculation run after filtering so groups cover only the rows that
        ' pass; their errors are ignored.
        Try
            dw_1.Sort()
            dw_1.CalculateGroups()
        Catch ex As Exception

        End Try

    End Sub

#End Region

    'スクロール処理

    Private Sub cb_top_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_top.Click
        Try
            ' Jumps to the first page; the next three buttons move back a page, forward a page, or
            ' to the end in the same way.
            dw_1.Scroll(Sybase.DataWindow.ScrollAction.Top)
        Catch ex As Exception
            'スクロールバーが発生しない場合、エラーとなってしまう為
        End Try
    End Sub

    Private Sub cb_front_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_front.Click
        Try
            dw_1.Scroll(Sybase.DataWindow.ScrollAction.PriorPage)
        Catch ex As Exception
            'スクロールバーが発生しない場合、エラーとなってしまう為
        End Try
    End Sub

    Private Sub cb_next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_next.Click
        Try
            dw_1.Scroll(Sybase.DataWindow.ScrollAction.NextPage)
        Catch ex As Exception
            'スクロールバーが発生しない場合、エラーとなってしまう為
        End Try
    End Sub

    Private Sub cb_last_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_last.Click
        Try
            dw_1.Scroll(Sybase.DataWindow.ScrollAction.Bottom)
        Catch ex As Exception
            'スクロールバーが発生しない場合、エラーとなってしまう為
        End Try
    End Sub


    ''' <summary>
    ''' Runs both when All becomes checked and when it becomes unchecked; the box is cleared and
    ''' disabled each time, and the query reruns only when All is now checked.
    ''' </summary>
    Private Sub rb_all_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        tx1.Text = ""

        tx1.Enabled = False
        Me.cb_query.Select()

        If rb_all.Checked Then
            ue_query()
        End If

    End Sub

    ''' <summary>
    ''' Each search-field option re-enables the box, clears it and sets its IME mode; clearing text
    ''' that was not empty raises TextChanged, which reruns the query with the match-all pattern.
    ''' </summary>
    Private Sub rb_name_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_name.CheckedChanged
        tx1.Enabled = True
        tx1.Text = ""
        tx1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        tx1.Select()
    End Sub

    Private Sub rb_tel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_tel.CheckedChanged
        tx1.Enabled = True
        tx1.Text = ""
        tx1.ImeMode = System.Windows.Forms.ImeMode.Alpha
        tx1.Select()
    End Sub

    Private Sub rb_kana_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_kana.CheckedChanged
        tx1.Enabled = True
        tx1.Text = ""
        tx1.ImeMode = System.Windows.Forms.ImeMode.Katakana
        tx1.Select()
    End Sub

    Private Sub rb_add_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_add.CheckedChanged
        tx1.Enabled = True
        tx1.Text = ""
        tx1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        tx1.Select()
    End Sub

    Private Sub tx1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tx1.KeyDown
        ' Enter only moves focus to the query button, because each text change already queries.
        If e.KeyCode = Keys.Enter Then
            Me.cb_query.Select()
        End If
    End Sub

    Private Sub tx1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tx1.TextChanged
        ' Every change to the text retrieves from the database again and reapplies the filter.
        ue_query()
    End Sub

    Private Sub cb_add_sibori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_add_sibori.Click
        Dim arg_win As w_add_siborikomi

        ' The extra filter is cleared before the dialog opens, so a dialog closed with ib_rc false
        ' leaves no extra filter, though rows on screen stay as they are until the next query.
        is_add_filter = ""
        arg_win = New w_add_siborikomi

        arg_win.ShowDialog()
        If arg_win.ib_rc = False Then
            arg_win.Dispose()
            Exit Sub
        Else
            ' On confirmation, the dialog's is_filter is stored and a fresh query applies it.
            is_add_filter = arg_win.is_filter
            arg_win.Dispose()
        End If

        ue_query()

    End Sub
End Class
