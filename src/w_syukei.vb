Option Strict On
Public Class w_syukei
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Name of the DataWindow object on show. wf_InitialSetup loads it, ue_query overwrites it only
    ''' in a top-level window, and the click, focus, double-click and filter handlers all branch on
    ''' it.
    ''' </summary>
    Public dw_name As String
    ''' <summary>
    ''' Library list assigned to dw_1 at Load and handed unchanged to every drill-down window.
    ''' </summary>
    Public dw_library As String
    ''' <summary>
    ''' Caption applied at Load; ue_query later replaces it with the chosen grouping's own title.
    ''' </summary>
    Public w_title As String
    ''' <summary>
    ''' Preview zoom percentage, starting at 100; ue_zoom overwrites it with whatever the zoom
    ''' dialog returns.
    ''' </summary>
    Public ii_magnification As Decimal = 100
    ''' <summary>
    ''' ue_preview reads this to decide which way to toggle, and ue_zoom sets it True after applying
    ''' a zoom.
    ''' </summary>
    Public ib_preview As Boolean = True
    ''' <summary>
    ''' One cached template SELECT per grouping, indexed by img_mode - 1 (0 to 4). Each slot is
    ''' filled the first time its grouping is queried and is reused as the starting text for later
    ''' queries of that grouping.
    ''' </summary>
    Private is_TopCurrentSQL() As String = {"", "", "", "", ""}
    ''' <summary>
    ''' True in a window opened by a double-click. Load then hides both filter panels and runs
    ''' ue_drilldown, and ue_query leaves dw_name as it was passed in.
    ''' </summary>
    Public ib_callmenu As Boolean = False
    ''' <summary>
    ''' Date range handed in by the parent window; ue_drilldown puts it into dt_s, dt_e and the SQL.
    ''' </summary>
    Public idt_s As DateTime
    Public idt_e As DateTime
    ''' <summary>
    ''' SELECT of the object loaded by wf_InitialSetup, captured in Load before ue_drilldown
    ''' rewrites it.
    ''' </summary>
    Private is_currentSQL As String
    ''' <summary>
    ''' ue_query sets it True for a customer grouping and False for the others. It is passed on to
    ''' every drill-down window opened from this one.
    ''' </summary>
    Public ib_iraidrill As Boolean = False
    ''' <summary>
    ''' Id (as text) and name from the parent's row. When ib_iraidrill is True, ue_drilldown writes
    ''' them into the id and name placeholders of the template.
    ''' </summary>
    Public is_ary_irai() As String = {"", ""}
    ''' <summary>
    ''' Extra conditions built by the parent's double-click, each starting with ' and', appended
    ''' after the date-range where clause in ue_drilldown.
    ''' </summary>
    Public is_addwhere As String
    Public pap As System.Drawing.Printing.PaperKind

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Order matters here: wf_InitialSetup must load dw_name into dw_1 before GetSqlSelect is read,
    ''' and is_currentSQL must be captured before ue_drilldown edits it.
    ''' </summary>
    Private Sub w_kaisyujokyo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Maximized
        Me.Refresh()
        wf_InitialSetup()
        If ib_callmenu = True Then
            Panel6.Visible = False
            Panel7.Visible = False
            is_currentSQL = dw_1.GetSqlSelect
            ue_drilldown()
        End If
    End Sub

    Private Sub cb_query_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_query.Click
        ue_query()
    End Sub

    ''' <summary>
    ''' The checked radio button decides the object, the caption and img_mode from 1 to 5. img_mode
    ''' then picks the cache slot and which client-side filter runs after the retrieve.
    ''' </summary>
    Private Sub ue_query()
        Dim ll_rc As Integer
        Dim img_mode As Integer
        Dim updateSQL As String
        Dim addstring As String
        Dim arg_s As DateTime
        Dim arg_e As DateTime

        ' Only the date part of each picker is kept, so a time of day never reaches the SQL.
        arg_s = Convert.ToDateTime(dt_s.Value.Date)
        arg_e = Convert.ToDateTime(dt_e.Value.Date)
        ib_iraidrill = False ' only a requester grouping (4, 5) starts a requester drill-down

        If (RadioButton1.Checked = True) Then
            Me.Text = "分類ごと売上集計表"
            dw_1.DataWindowObject = "d_syobun_syukei"
            If ib_callmenu = False Then
                dw_name = "d_syobun_syukei"
            End If
            img_mode = 1
        End If
        If (RadioButton2.Checked = True) Then
            Me.Text = "分類ごと商品売上集計表"
            dw_1.DataWindowObject = "d_syohin_syukei"
            If ib_callmenu = False Then
                dw_name = "d_syohin_syukei"
            End If
            img_mode = 2
        End If
        If (RadioButton3.Checked = True) Then
            Me.Text = "商品明細売上集計表"
            dw_1.DataWindowObject = "d_syobun_syohin_syukei"
            If ib_callmenu = False Then
                dw_name = "d_syobun_syohin_syukei"
            End If
            img_mode = 3
        End If
        If (RadioButton4.Checked = True) Then
            Me.Text = "依頼主ごと売上集計表"
            dw_1.DataWindowObject = "d_irainusi_syukei"
            ib_iraidrill = True
            If ib_callmenu = False Then
                dw_name = "d_irainusi_syukei"
            End If
            img_mode = 4
        End If
        If (RadioButton5.Checked = True) Then
            Me.Text = "依頼主ごと分類売上集計表"
            dw_1.DataWindowObject = "d_irainusi_syohin_syukei"
            ib_iraidrill = True
            If ib_callmenu = False Then
                dw_name = "d_irainusi_syohin_syukei"
            End If
            img_mode = 5
        End If

        dw_1.SetTransaction(SQLCA)

        ' The first SELECT read for a grouping is kept as its template, so each later query of
        ' that grouping starts again from the same marker text.
        If is_TopCurrentSQL(img_mode - 1) = "" Then
            is_TopCurrentSQL(img_mode - 1) = dw_1.GetSqlSelect()
        End If
        updateSQL = is_TopCurrentSQL(img_mode - 1)
        ' The template holds cast('1900/01/01' as datetime) and cast('1900/12/31' as datetime) as
        ' markers. Both are replaced with the chosen start and end in yyyy/MM/dd form, and if a
        ' marker is absent Replace simply leaves the SQL as it was.
        updateSQL = updateSQL.Replace("cast('1900/01/01' as datetime)", "cast('" & arg_s.ToString("yyyy/MM/dd") & "' as datetime)")
        updateSQL = updateSQL.Replace("cast('1900/12/31' as datetime)", "cast('" & arg_e.ToString("yyyy/MM/dd") & "' as datetime)")

        addstring = " where v_syohin_detail.hasou_dt between '" & arg_s.ToString("yyyy/MM/dd") & "' And '" & arg_e.ToString("yyyy/MM/dd") & "'"
        updateSQL = updateSQL.Replace("/* add where */", addstring)


        dw_1.SetSqlSelect(updateSQL)

        ' Retrieve returns the row count. Zero or less is reported as no data, and the filter step
        ' below is skipped.
        ll_rc = dw_1.Retrieve

        If ll_rc <= 0 Then
            MessageBox.Show("指定された条件に該当するデータが存在しません。")
            Exit Sub
        End If
        ' Groupings 1 to 3 are narrowed by the drop-downs in dw_2, and 4 and 5 by the search
        ' fields. Either way, any criteria already entered are re-applied to the fresh rows.
        If (img_mode = 1) Or (img_mode = 2) Or (img_mode = 3) Then
            set_syohin_filter()
        ElseIf (img_mode = 4) Or (img_mode = 5) Then
            set_irai_filter()
        End If
    End Sub
    '-----------------------------------------------------------------------
    '     印刷プレビュー
    '-----------------------------------------------------------------------

    Private Sub cb_preview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_preview.Click
        ue_preview()
    End Sub

    ''' <summary>
    ''' This is a toggle. If ib_preview is True, preview is turned off; otherwise setpreview turns
    ''' it on at the stored zoom with the rulers hidden.
    ''' </summary>
    Private Sub ue_preview()
        If ib_preview Then
            dw_1.Modify("datawindow.Print.Preview = No")
            ib_preview = False
        Else
            setpreview(ii_magnification, 0)
            ib_preview = True
        End If
    End Sub

    '-----------------------------------------------------------------------
    '     倍率変更
    '-----------------------------------------------------------------------

    Private Sub cb_zoom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_zoom.Click
        ue_zoom()
    End Sub

    ''' <summary>
    ''' Opens the zoom dialog modally. If it is cancelled (ib_rt False), nothing changes. A returned
    ''' zoom of 0 is stored in ii_magnification but not applied. Any other value turns preview on at
    ''' that zoom.
    ''' </summary>
    Private Sub ue_zoom()
        Dim w_zoom_ As New w_zoom

        w_zoom_.ShowDialog()

        If w_zoom_.ib_rt = False Then
            w_zoom_.Dispose()
            Exit Sub
        End If
        ii_magnification = w_zoom_.ii_zoom

        If IsNothing(ii_magnification) Then
            ii_magnification = 0
        End If

        If ii_magnification = 0 Then
            w_zoom_.Dispose()
            Exit Sub
        End If

        w_zoom_.Dispose()
        setpreview(ii_magnification, 0)
        ib_preview = True
    End Sub

    '-----------------------------------------------------------------------
    '     印刷
    '-----------------------------------------------------------------------

    Private Sub cb_print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_print.Click
        ue_print()
    End Sub

    ''' <summary>
    ''' Fills a PrintDialog with the report's page count, then copies the user's copies, range,
    ''' collation and printer choices onto dw_1 as DataWindow.Print properties before printing.
    ''' </summary>
    Private Sub ue_print()
        Dim dlg As New PrintDialog
        Dim ls_print As System.Drawing.Printing.PrinterSettings
        Dim li_pagecount As Integer 'ページカウント用
        Dim lb_rc As Boolean = True
        Dim ls_collate As String
        Dim ls_range As String
        Dim li_rc As Integer

        ls_print = New System.Drawing.Printing.PrinterSettings
        dlg.PrinterSettings = ls_print
        dlg.PrinterSettings.PrintRange = System.Drawing.Printing.PrintRange.AllPages

        Try
            ' Evaluates pagecount() at the last row. If the result cannot be converted, 32767 is
            ' used so the dialog still has a page bound.
            li_pagecount = Convert.ToInt32(dw_1.Describe("Evaluate('pagecount()', " & dw_1.RowCount.ToString & ")"))
        Catch ex As Exception
            li_pagecount = 32767
        End Try


        dlg.PrinterSettings.MaximumPage = li_pagecount
        dlg.PrinterSettings.MinimumPage = 1
        dlg.PrinterSettings.FromPage = 1
        dlg.PrinterSettings.ToPage = li_pagecount

        dlg.AllowPrintToFile = False
        ' Selection is given its own meaning here: choosing it prints only the page now on screen
        ' (see the Selection case below).
        dlg.AllowSelection = True
        dlg.AllowSomePages = True
        dlg.PrinterSettings.Copies = 1   '部数
        dlg.ShowHelp = True


        If dlg.ShowDialog = DialogResult.OK Then

            '部数
            dw_1.Modify("DataWindow.Print.Copies = " & dlg.PrinterSettings.Copies.ToString)

            '印刷範囲
            Select Case dlg.PrinterSettings.PrintRange
                ' An empty range string prints every page.
                Case System.Drawing.Printing.PrintRange.AllPages  '全ページ印刷
                    ls_range = ""
                Case System.Drawing.Printing.PrintRange.Selection  ' 表示中ページの印刷
                    '現在表示されている最後の行が表示されているページ番号の取得
                    Try
                        ' LastRowOnPage gives the last visible row, and page() evaluated at that
                        ' row gives its page number. For example, if row 45 is on page 3 the range
                        ' becomes '3'. Any failure falls back to all pages.
                        li_rc = Convert.ToInt32(dw_1.Describe("Datawindow.LastRowOnPage"))
                        ls_range = dw_1.Describe("Evaluate('page()', " & li_rc.ToString & ")")
                    Catch ex As Exception
                        ls_range = ""
                    End Try

                Case System.Drawing.Printing.PrintRange.SomePages  ' ページ指定
                    '開始ページ ～ 終了ページ
                    ls_range = dlg.PrinterSettings.FromPage.ToString & "-" & dlg.PrinterSettings.ToPage.ToString
            End Select
            dw_1.Modify("DataWindow.Print.Page.Range = '" & ls_range & "'")

            ''Print sort 丁合指定
            Select Case dlg.PrinterSettings.Collate
                Case False
                    ls_collate = "no"
                ' lb_rc is set to True and never changed, so this case matches a collated print.
                Case lb_rc
                    ls_collate = "yes"
            End Select
            dw_1.Modify("DataWindow.Print.Collate = " & ls_collate)

            ' The printer name is sent inside single quotes in the Modify string.
            dw_1.Modify("DataWindow.Print.PrinterName = '" & dlg.PrinterSettings.PrinterName & "'")

            Try
                ' A print failure is shown to the user with the exception text, and the window
                ' stays open.
                dw_1.Print(True)
            Catch ex As Exception
                MessageBox.Show("印刷に失敗しました。" & vbCrLf & ex.Message)
            End Try

        End If

        dlg.Dispose()

    End Sub

    '-----------------------------------------------------------------------
    '     ウィンドウクローズ
    '-----------------------------------------------------------------------

    Private Sub cb_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_close.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs only in a window opened by a double-click. For the three finer objects it locks the
    ''' date and query controls and checks the matching radio button, whose handler switches the
    ''' panels. It then rewrites is_currentSQL and retrieves. Any other dw_name leaves the window as
    ''' loaded, with no retrieve.
    ''' </summary>
    Private Sub ue_drilldown()
        ' The pickers show the parent's range, so a further double-click from this window passes
        ' the same dates on again.
        dt_s.Value = idt_s
        dt_e.Value = idt_e
        Dim updateSQL As String
        Dim addstring As String
        Select Case dw_name
            Case "d_irainusi_syohin_syukei", "d_syohin_syukei", "d_syobun_syohin_syukei"
                Panel5.Enabled = False
                dt_s.Enabled = False
                dt_e.Enabled = False
                cb_query.Enabled = False
                updateSQL = is_currentSQL
                addstring = " where v_syohin_detail.hasou_dt between '" & idt_s.ToString("yyyy/MM/dd") & "' And '" & idt_e.ToString("yyyy/MM/dd") & "'"
                Select Case dw_name
                    Case "d_irainusi_syohin_syukei"
                        RadioButton5.Checked = True
                    Case "d_syohin_syukei"
                        RadioButton2.Checked = True
                        If ib_iraidrill = True Then
                            ' cast('0' as numeric(9,0)) and cast('irai_name' as nvarchar(50)) are
                            ' placeholders in the template. The id goes in as text, and each
                            ' single quote in the name is doubled so it stays one SQL literal; for
                            ' example, ab'c becomes ab''c.
                            updateSQL = updateSQL.Replace("cast('0' as numeric(9,0))", "cast('" & is_ary_irai(0) & "' as numeric(9,0))")
                            updateSQL = updateSQL.Replace("cast('irai_name' as nvarchar(50))", "cast('" & Replace(is_ary_irai(1), "'", "''") & "' as nvarchar(50))")
                        End If
                    Case "d_syobun_syohin_syukei"
                        RadioButton3.Checked = True
                        If ib_iraidrill = True Then
                            updateSQL = updateSQL.Replace("cast('0' as numeric(9,0))", "cast('" & is_ary_irai(0) & "' as numeric(9,0))")
                            updateSQL = updateSQL.Replace("cast('irai_name' as nvarchar(50))", "cast('" & Replace(is_ary_irai(1), "'", "''") & "' as nvarchar(50))")
                        End If
                End Select
                updateSQL = updateSQL.Replace("cast('1900/01/01' as datetime)", "cast('" & idt_s.ToString("yyyy/MM/dd") & "' as datetime)")
                updateSQL = updateSQL.Replace("cast('1900/12/31' as datetime)", "cast('" & idt_e.ToString("yyyy/MM/dd") & "' as datetime)")
                ' is_addwhere begins with ' and', so it chains after the between clause, for
                ' example giving ... between '...' And '...' and m_syohin.hinmei_id = 12.
                updateSQL = updateSQL.Replace("/* add where */", addstring & is_addwhere)
                dw_1.SetSqlSelect(updateSQL)
                ' Unlike ue_query, this retrieve is not followed by a row-count message or a
                ' client-side filter.
                dw_1.Retrieve()
        End Select
    End Sub

    ''' <summary>
    ''' Loads the requested object into dw_1, gives dw_2 its one entry row for the product filter,
    ''' shows the product panel, and presets the search mode from stored options.
    ''' </summary>
    Private Sub wf_InitialSetup()
        'Regキー読込み宣言
        Dim lc_option As c_option
        Dim ls_keyvalue As Integer
        ls_keyvalue = 1

        Me.Text = w_title
        dw_1.LibraryList = dw_library
        dw_1.DataWindowObject = dw_name
        dw_1.SetTransaction(SQLCA)

        ' dw_2 gets exactly one row here. set_syohin_filter and dw_2_ItemChanged always read and
        ' write row 1.
        modCommon.f_setblankrow(dw_2, "hinmei_id")
        dw_2.SetTransaction(SQLCA)
        dw_2.InsertRow(0)

        Panel6.Visible = False
        Panel7.Visible = True
        ' Panel6 is moved onto Panel7's spot, so the two panels share one place and the radio
        ' handlers show one or the other.
        Panel6.Location = Panel7.Location

        lc_option = New c_option
        ' SearchKey fills cust_siborokomi_kbn. A value of '1' to '4' checks rb_irai_name,
        ' rb_irai_tel, rb_irai_kana or rb_irai_add in turn; any other value checks rb_irai_all and
        ' disables the text box. Checking a button also fires its CheckedChanged handler.
        lc_option.SearchKey()
        Select Case lc_option.cust_siborokomi_kbn
            Case "1"
                rb_irai_name.Checked = True
                txt_iraival.Select()
            Case "2"
                rb_irai_tel.Checked = True
                txt_iraival.Select()
            Case "3"
                rb_irai_kana.Checked = True
                txt_iraival.Select()
            Case "4"
                rb_irai_add.Checked = True
                txt_iraival.Select()
            Case Else
                rb_irai_all.Checked = True
                txt_iraival.Enabled = False
        End Select
    End Sub

    '引数　①ズーム比率②ルーラー(0=非表示/1=表示)
    '戻り値　true / false
    Private Function setpreview(ByVal ai_zoom As Decimal, ByVal ai_rulers As Integer) As Boolean

        'プレビュー指定
        dw_1.Modify("datawindow.Print.Preview = Yes")
        Dim preview As String
        preview = dw_1.Describe("datawindow.Print.Preview = Yes")

        ' Zooms above 32000 are capped; for example, 50000 is sent as 32000. Zero and negative
        ' values pass through unchanged.
        If ai_zoom > 32000 Then
            ai_zoom = 32000
        End If

        '倍率変更
        dw_1.Modify("datawindow.Print.Preview.Zoom = " & ai_zoom.ToString)

        'ルーラー表示
        Dim strRulers As String
        ' A rulers value of 1 shows the rulers and 0 hides them; setpreview returns True whichever
        ' path it takes.
        Select Case ai_rulers
            Case 0
                strRulers = "no"
            Case 1
                strRulers = "yes"
        End Select
        dw_1.Modify("datawindow.Print.Preview.Rulers = " & strRulers)

        setpreview = True

    End Function

    ''' <summary>
    ''' Page-scroll buttons. Any exception from Scroll is caught and ignored, so a press that cannot
    ''' scroll does nothing.
    ''' </summary>
    Private Sub cb_top_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_top.Click
        Try
            dw_1.Scroll(Sybase.DataWindow.ScrollAction.FirstPage)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cb_front_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_front.Click
        Try
            dw_1.Scroll(Sybase.DataWindow.ScrollAction.PriorPage)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cb_next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_next.Click
        Try
            dw_1.Scroll(Sybase.DataWindow.ScrollAction.NextPage)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cb_last_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_last.Click
        Try
            dw_1.Scroll(Sybase.DataWindow.ScrollAction.LastPage)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' For the four objects that allow drill-down, a click highlights only the current row;
    ''' SelectRow(0, False) clears every selection first.
    ''' </summary>
    Private Sub dw_1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dw_1.Click
        Select Case dw_name
            Case "d_irainusi_syukei", "d_irainusi_syohin_syukei", "d_syohin_syukei", "d_syobun_syukei"
                dw_1.SelectRow(0, False)
                dw_1.SelectRow(dw_1.CurrentRow, True)
        End Select
    End Sub

    ''' <summary>
    ''' Keeps the highlight on the row that focus moved to, whether by keyboard or by code, taking
    ''' the new row from the event args.
    ''' </summary>
    Private Sub dw_1_RowFocusChanged(ByVal sender As Object, ByVal e As Sybase.DataWindow.RowFocusChangedEventArgs) Handles dw_1.RowFocusChanged
        Select Case dw_name
            Case "d_irainusi_syukei", "d_irainusi_syohin_syukei", "d_syohin_syukei", "d_syobun_syukei"
                dw_1.SelectRow(0, False)
                dw_1.SelectRow(e.RowNumber, True)
        End Select
    End Sub

    ''' <summary>
    ''' Opens a new, non-modal w_syukei one level finer. d_irainusi_syukei leads to
    ''' d_irainusi_syohin_syukei, d_irainusi_syohin_syukei and d_syobun_syukei lead to
    ''' d_syohin_syukei, and d_syohin_syukei leads to d_syobun_syohin_syukei. The child receives the
    ''' library, the MDI parent, the picker dates, ib_iraidrill and a where fragment built from the
    ''' clicked row's ids.
    ''' </summary>
    Private Sub dw_1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dw_1.DoubleClick
        ' A CurrentRow of 0 means no row is current, so in that case nothing opens.
        If dw_1.CurrentRow > 0 Then
            Select Case dw_name
                Case "d_irainusi_syukei", "d_irainusi_syohin_syukei", "d_syohin_syukei", "d_syobun_syukei"
                    Dim opened_s As w_syukei
                    Dim li_row As Integer
                    Dim where_add As String
                    Dim ldc_hinmei_id As Decimal
                    Dim ldc_hinsyu_id As Decimal
                    Dim ldc_irai_id As Decimal

                    li_row = dw_1.CurrentRow()
                    opened_s = New w_syukei
                    opened_s.dw_library = dw_library
                    opened_s.MdiParent = Me.MdiParent
                    opened_s.ib_callmenu = True
                    opened_s.idt_s = dt_s.Value.Date
                    opened_s.idt_e = dt_e.Value.Date
                    opened_s.ib_iraidrill = ib_iraidrill
                    Select Case dw_name
                        Case "d_irainusi_syukei"
                            opened_s.dw_name = "d_irainusi_syohin_syukei"
                            opened_s.w_title = "依頼主ごと分類売上集計表"
                            ldc_irai_id = dw_1.GetItemDecimal(li_row, "v_syohin_detail_irai_id")
                            where_add = " and v_syohin_detail.irai_id = " & ldc_irai_id.ToString
                        Case "d_irainusi_syohin_syukei"
                            opened_s.dw_name = "d_syohin_syukei"
                            opened_s.w_title = "分類ごと商品売上集計表"
                            ldc_irai_id = dw_1.GetItemDecimal(li_row, "v_syohin_detail_irai_id")
                            ldc_hinmei_id = dw_1.GetItemDecimal(li_row, "hinmei_id")
                            where_add = " and v_syohin_detail.irai_id = " & ldc_irai_id.ToString & " and m_syohin.hinmei_id = " & ldc_hinmei_id.ToString
                            ' Passes the row's id and name so the child's ue_drilldown can fill
                            ' the placeholders. If that child is later double-clicked, the
                            ' d_syohin_syukei case passes them on again.
                            opened_s.is_ary_irai(0) = dw_1.GetItemDecimal(li_row, "v_syohin_detail_irai_id").ToString
                            opened_s.is_ary_irai(1) = dw_1.GetItemString(li_row, "m_irainusi_irai_name")
                        Case "d_syobun_syukei"
                            opened_s.dw_name = "d_syohin_syukei"
                            opened_s.w_title = "分類ごと商品売上集計表"
                            ldc_hinmei_id = dw_1.GetItemDecimal(li_row, "m_hinmei_id")
                            where_add = " and m_syohin.hinmei_id = " & ldc_hinmei_id.ToString
                        Case "d_syohin_syukei"
                            opened_s.dw_name = "d_syobun_syohin_syukei"
                            opened_s.w_title = "商品明細売上集計表"
                            ldc_hinmei_id = dw_1.GetItemDecimal(li_row, "m_hinmei_id")
                            ldc_hinsyu_id = dw_1.GetItemDecimal(li_row, "m_hinsyu_id")
                            where_add = " and m_syohin.hinmei_id = " & ldc_hinmei_id.ToString & " and m_syohin.hinsyu_id = " & ldc_hinsyu_id.ToString
                            If ib_iraidrill Then
                                ldc_irai_id = dw_1.GetItemDecimal(li_row, "irai_id")
                                where_add = where_add & " and v_syohin_detail.irai_id = " & ldc_irai_id.ToString
                                ' Arrays are reference types, so the child gets this window's own
                                ' array rather than a copy.
                                opened_s.is_ary_irai = is_ary_irai
                            End If
                    End Select
                    ' where_add always begins with ' and', matching how ue_drilldown appends it
                    ' after its own where clause.
                    opened_s.is_addwhere = where_add
                    opened_s.Show()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Clearing the text fires txt_iraival_TextChanged, which already re-filters when the box held
    ''' text. The explicit call also covers the case where the box was already empty. CheckedChanged
    ''' fires on uncheck too, but the call here runs only when the button becomes checked.
    ''' </summary>
    Private Sub rb_irai_all_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_irai_all.CheckedChanged
        txt_iraival.Enabled = False
        txt_iraival.Text = ""
        If rb_irai_all.Checked Then
            set_irai_filter()
        End If
    End Sub

    ''' <summary>
    ''' Each search-mode button enables and clears the box and sets an IME mode for its field:
    ''' Hiragana for name, address, tyukaisya and memo, Katakana for kana, and Off for phone.
    ''' </summary>
    Private Sub rb_irai_name_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_irai_name.CheckedChanged
        txt_iraival.Enabled = True
        txt_iraival.Text = ""
        txt_iraival.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        txt_iraival.Select()
    End Sub

    Private Sub rb_irai_tel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_irai_tel.CheckedChanged
        txt_iraival.Enabled = True
        txt_iraival.Text = ""
        txt_iraival.ImeMode = System.Windows.Forms.ImeMode.Off
        txt_iraival.Select()
    End Sub

    Private Sub rb_irai_kana_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_irai_kana.CheckedChanged
        txt_iraival.Enabled = True
        txt_iraival.Text = ""
        txt_iraival.ImeMode = System.Windows.Forms.ImeMode.Katakana
        txt_iraival.Select()
    End Sub

    Private Sub rb_irai_add_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_irai_add.CheckedChanged
        txt_iraival.Enabled = True
        txt_iraival.Text = ""
        txt_iraival.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        txt_iraival.Select()
    End Sub

    Private Sub rb_irai_tyukai_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_irai_tyukai.CheckedChanged
        txt_iraival.Enabled = True
        txt_iraival.Text = ""
        txt_iraival.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        txt_iraival.Select()
    End Sub

    Private Sub rb_irai_memo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_irai_memo.CheckedChanged
        txt_iraival.Enabled = True
        txt_iraival.Text = ""
        txt_iraival.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        txt_iraival.Select()
    End Sub

    ''' <summary>
    ''' Re-filters on every change to the text, including the clearing done by the radio handlers.
    ''' </summary>
    Private Sub txt_iraival_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_iraival.TextChanged
        set_irai_filter()
    End Sub

    ''' <summary>
    ''' Builds a like filter on the column that belongs to the checked search mode. The text is
    ''' passed through dwescape and wrapped in %, so for example abc becomes like '%abc%'. An empty
    ''' box gives '%', and rb_irai_all gives an empty filter string.
    ''' </summary>
    Private Sub set_irai_filter()
        Dim filterkey As String
        Dim filterval As String
        If txt_iraival.Text = "" Then
            filterval = "%"
        Else
            filterval = "%" & dwescape(txt_iraival.Text) & "%"
        End If
        If rb_irai_all.Checked Then
            filterkey = ""
        ElseIf rb_irai_name.Checked Then
            filterkey = "m_irainusi_irai_name like '" & filterval & "' "
        ElseIf rb_irai_tel.Checked Then
            filterkey = "irai_tel like '" & filterval & "' "
        ElseIf rb_irai_kana.Checked Then
            filterkey = "m_irainusi_irai_kana like '" & filterval & "' "
        ElseIf rb_irai_add.Checked Then
            filterkey = "irai_add1 like '" & filterval & "' "
        ElseIf rb_irai_tyukai.Checked Then
            filterkey = "tyukaisya like '" & filterval & "' "
        ElseIf rb_irai_memo.Checked Then
            filterkey = "memo like '" & filterval & "' "
        End If
        ' Any exception while setting or applying the filter is caught and ignored.
        Try
            dw_1.SetFilter(filterkey)
            dw_1.Filter()
            ' After filtering, the first remaining row is highlighted, except in
            ' d_syobun_syohin_syukei, which the selection handlers also leave alone.
            If dw_1.RowCount > 0 And dw_name <> "d_syobun_syohin_syukei" Then
                dw_1.SelectRow(0, False)
                dw_1.SelectRow(1, True)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' w_50on returns a pattern in is_value, which is put as-is into a like on
    ''' m_irainusi_irai_kana. This filter replaces whatever set_irai_filter last applied, and the
    ''' search-mode buttons play no part in it.
    ''' </summary>
    Private Sub cb_irai_50_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_irai_50.Click
        Dim lw_50on As w_50on
        Dim filterkey As String

        lw_50on = New w_50on
        lw_50on.ShowDialog()

        If lw_50on.ib_rc = False Then
            lw_50on.Dispose()
            Exit Sub
        End If
        ' No % is added here, so the dialog's is_value alone decides how broadly the pattern
        ' matches.
        filterkey = " m_irainusi_irai_kana like '" & lw_50on.is_value & "'"

        lw_50on.Dispose()
        Try
            dw_1.SetFilter(filterkey)
            dw_1.Filter()
            If dw_1.RowCount > 0 And dw_name <> "d_syobun_syohin_syukei" Then
                dw_1.SelectRow(0, False)
                dw_1.SelectRow(1, True)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Groupings 1 to 3 hide the search panel and show the product panel, but only in a top-level
    ''' window. hinsyu_id is hidden for RadioButton1 because set_syohin_filter uses only hinmei for
    ''' that grouping.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        Panel6.Visible = False
        If ib_callmenu = False Then
            Panel7.Visible = True
        End If
        Try
            dw_2.SetProperty("hinsyu_id.visible", "0")
            dw_2.SetProperty("hinsyu_id_t.visible", "0")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        Panel6.Visible = False
        If ib_callmenu = False Then
            Panel7.Visible = True
        End If
        Try
            dw_2.SetProperty("hinsyu_id.visible", "1")
            dw_2.SetProperty("hinsyu_id_t.visible", "1")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        Panel6.Visible = False
        If ib_callmenu = False Then
            Panel7.Visible = True
        End If
        Try
            dw_2.SetProperty("hinsyu_id.visible", "1")
            dw_2.SetProperty("hinsyu_id_t.visible", "1")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Groupings 4 and 5 hide the product panel, show the search panel only in a top-level window,
    ''' and put the cursor in the text box unless rb_irai_all is checked.
    ''' </summary>
    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.CheckedChanged
        If ib_callmenu = False Then
            Panel6.Visible = True
        End If
        Panel7.Visible = False
        If rb_irai_all.Checked = False Then
            txt_iraival.Select()
        End If
    End Sub

    Private Sub RadioButton5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton5.CheckedChanged
        If ib_callmenu = False Then
            Panel6.Visible = True
        End If
        Panel7.Visible = False
        If rb_irai_all.Checked = False Then
            txt_iraival.Select()
        End If
    End Sub

    ''' <summary>
    ''' Picking a hinmei_id reloads the hinsyu_id list for that id, adds a blank first row and
    ''' clears hinsyu_id, so a hinsyu chosen under another hinmei is not kept. Clearing hinmei
    ''' empties the list instead. Either change then re-filters dw_1.
    ''' </summary>
    Private Sub dw_2_ItemChanged(ByVal sender As Object, ByVal e As Sybase.DataWindow.ItemChangedEventArgs) Handles dw_2.ItemChanged
        Dim dwDropDownChild As Sybase.DataWindow.DataWindowChild

        Select Case e.ColumnName
            Case "hinmei_id"
                dwDropDownChild = dw_2.GetChild("hinsyu_id")
                dwDropDownChild.SetTransaction(SQLCA)
                ' e.Data arrives as text. If Convert.ToDecimal or the retrieve throws, the handler
                ' exits without re-filtering.
                If e.Data <> Nothing And e.Data <> "" Then
                    Try
                        dwDropDownChild.Retrieve(Convert.ToDecimal(e.Data))
                        dwDropDownChild.InsertRow(1)
                        dw_2.SetItemNull(1, "hinsyu_id")
                    Catch ex As Exception
                        Exit Sub
                    End Try
                Else
                    dwDropDownChild.Reset()
                    dwDropDownChild.InsertRow(1)
                    dw_2.SetItemNull(1, "hinsyu_id")
                End If
                set_syohin_filter()
            Case "hinsyu_id"
                set_syohin_filter()
        End Select
    End Sub

    ''' <summary>
    ''' Reads row 1 of dw_2 and filters dw_1 on m_hinmei_id and, for RadioButton2 and RadioButton3,
    ''' on m_hinsyu_id. Any value whose read throws is left out of the filter; for example, hinmei 3
    ''' with no hinsyu gives ' m_hinmei_id = 3', and both missing give an empty filter.
    ''' </summary>
    Private Sub set_syohin_filter()
        Dim filterkey As String
        Dim hinsyu_id As Long
        Dim hinmei_id As Long

        ' AcceptText first commits any edit still pending in dw_2, so the value being typed is the
        ' one that gets read.
        dw_2.AcceptText()

        If RadioButton1.Checked = True Then
            Try
                hinmei_id = Convert.ToInt64(dw_2.GetItemDecimal(1, "hinmei_id"))
                filterkey = " m_hinmei_id = " & hinmei_id.ToString

            Catch ex As Exception
                filterkey = ""
            End Try
        ElseIf RadioButton2.Checked Or RadioButton3.Checked Then

            Try
                hinmei_id = Convert.ToInt64(dw_2.GetItemDecimal(1, "hinmei_id"))
                filterkey = " m_hinmei_id = " & hinmei_id.ToString

            Catch ex As Exception
                filterkey = ""
            End Try
            Try
                hinsyu_id = Convert.ToInt64(dw_2.GetItemDecimal(1, "hinsyu_id"))
                If filterkey = "" Then
                    filterkey = " m_hinsyu_id = " & hinsyu_id.ToString
                Else
                    filterkey = filterkey & " and m_hinsyu_id = " & hinsyu_id.ToString
                End If
            Catch ex As Exception
            End Try
        End If
        Try
            dw_1.SetFilter(filterkey)
            dw_1.Filter()
            If dw_1.RowCount > 0 And dw_name <> "d_syobun_syohin_syukei" Then
                dw_1.SelectRow(0, False)
                dw_1.SelectRow(1, True)
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
