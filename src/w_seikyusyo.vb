' Loads billing rows into the dw_1 DataWindow and prints them. The rows are selected by requester
' id, a date range, four radio-button flags and three remark strings. The form can show a zoomable
' print preview and prints through a PrintDialog whose settings are copied onto the DataWindow's
' print properties. After printing, it can mark the matching buy rows as billed. It can also print
' a postal transfer slip through DenPrint. The caller must set dw_name, dw_library, w_title,
' irai_id and wparent before the form loads. The idt_s and idt_e fields carry the date range of
' the last successful query into the update.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Drawing.Printing

Public Class w_seikyusyo
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The DataWindow settings and the title are read only once, in wf_InitialSetup during Load, so
    ''' changing them after the form is shown has no effect.
    ''' </summary>
    Public dw_name As String
    Public dw_library As String
    Public w_title As String
    ''' <summary>
    ''' Zoom percent passed to setpreview, which caps it at 32000; it is replaced only when the zoom
    ''' dialog returns OK with a nonzero value.
    ''' </summary>
    Public ii_magnification As Decimal = 100   'オーナー要求倍率
    ''' <summary>
    ''' Tracks whether preview mode is on: ue_preview flips it, and ue_zoom forces it back to True
    ''' because setpreview always turns preview on.
    ''' </summary>
    Public ib_preview As Boolean = True       'プレビュー時　True:自動Previewセット
    ''' <summary>
    ''' Serves as the first retrieval argument, the requester key in the ue_update WHERE clause, and
    ''' the lookup key for c_irai in cb_yubin_Click.
    ''' </summary>
    Public irai_id As Long
    ''' <summary>
    ''' The remarks are seeded from c_option at load, replaced only when the remark dialog confirms,
    ''' and passed as the last three retrieval arguments.
    ''' </summary>
    Private biko1 As String
    Private biko2 As String
    Private biko3 As String
    ''' <summary>
    ''' Date range of the last query that returned at least one row; a later query with no rows
    ''' leaves it unchanged, so ue_update may mark a range other than the one the pickers now show.
    ''' </summary>
    Private idt_s As DateTime
    Private idt_e As DateTime

    ''' <summary>
    ''' Must be assigned before the form closes, because the Closing handler calls dw3retrieve on
    ''' it.
    ''' </summary>
    Public wparent As w_main

    Public pap As System.Drawing.Printing.PaperKind

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The radio handlers are attached only after wf_InitialSetup has bound the DataWindow object
    ''' and transaction, so their silent re-queries never run against an unbound dw_1.
    ''' </summary>
    Private Sub w_seikyusyo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Maximized
        Me.Refresh()

        wf_InitialSetup()

        addrbhandle()

        cb_query.Select()

    End Sub

    Private Sub cb_query_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_query.Click

        ue_query()
    End Sub

    ''' <summary>
    ''' kbn 0, from the Query button, reports an empty result; kbn 1, from radio changes and remark
    ''' edits, stays silent. Each radio pair becomes "1" when its first button is checked and "0"
    ''' otherwise, and the time of day is dropped from both dates.
    ''' </summary>
    Private Sub ue_query(Optional ByVal kbn As Integer = 0)
        '表示ボタンで実行
        Dim l_dt_s, l_dt_e As DateTime
        Dim f_kikan, f_hiduke, f_print, f_kaku As String

        l_dt_s = hasou_dts.Value.Date
        l_dt_e = hasou_dte.Value.Date

        If kikan_rb1.Checked = True Then
            f_kikan = "1"
        Else
            f_kikan = "0"
        End If

        If hiduke_rb1.Checked = True Then
            f_hiduke = "1"
        Else
            f_hiduke = "0"
        End If

        If print_rb1.Checked = True Then
            f_print = "1"
        Else
            f_print = "0"
        End If

        If keisyo_rb1.Checked = True Then
            f_kaku = "1"
        Else
            f_kaku = "0"
        End If

        Dim l_row As Integer

        l_row = dw_1.Retrieve(irai_id, l_dt_s, l_dt_e, f_kikan, f_hiduke, f_print, f_kaku, biko1, biko2, biko3)

        ' A zero or negative row count keeps the previous idt_s and idt_e, so printing and flag
        ' updating still refer to the last successful range.
        If l_row <= 0 Then
            If kbn = 0 Then
                MessageBox.Show("指定された条件に該当するデータが存在しません。")
            End If
        Else
            idt_s = l_dt_s
            idt_e = l_dt_e
        End If

    End Sub

    Private Sub cb_preview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '印刷プレビュー
        ue_preview()
    End Sub

    ''' <summary>
    ''' Toggles preview: turning it off needs only one Modify, while turning it on goes through
    ''' setpreview so the current magnification is reapplied.
    ''' </summary>
    Private Sub ue_preview()
        '印刷プレビュー
        Dim l_str As String

        If ib_preview = True Then
            l_str = "datawindow.Print.Preview = No"
            dw_1.Modify(l_str)
            ib_preview = False
        Else
            setpreview(ii_magnification)
            ib_preview = True
        End If
    End Sub

    Private Sub cb_zoom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_zoom.Click
        ue_zoom()
    End Sub

    Private Sub ue_zoom()
        '倍率変更
        Dim luo_wind As New w_zoom

        luo_wind.ShowDialog()

        ' The preview changes only on OK with a nonzero value.
        If luo_wind.ib_rt = False Then
            luo_wind.Dispose()
            Exit Sub
        End If
        ii_magnification = luo_wind.ii_zoom

        If IsNothing(ii_magnification) Then
            ii_magnification = 0
        End If

        If ii_magnification = 0 Then
            luo_wind.Dispose()
            Exit Sub
        End If

        luo_wind.Dispose()

        'zoom値取得
        setpreview(ii_magnification)
        ib_preview = True

    End Sub

    Private Sub cb_print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_print.Click
        ' When CheckBox1 is ticked, the filter is cleared so rows hidden by the hikae_kbn filter
        ' are printed too; regrouping is skipped when no rows remain.
        Dim kurikoshi_flg As String = "0"

        If CheckBox1.Checked = True Then

            dw_1.SetFilter("")
            dw_1.Filter()

            If dw_1.RowCount > 0 Then

                dw_1.Sort()
                dw_1.CalculateGroups()
            End If

            kurikoshi_flg = "1"

        End If

        ue_print()

        ' The hikae_kbn = 0 filter is restored even if the print dialog was cancelled or printing
        ' failed, so the screen goes back to showing only those rows.
        If kurikoshi_flg = "1" Then
            dw_1.SetFilter("hikae_kbn = 0")
            dw_1.Filter()

            If dw_1.RowCount > 0 Then

                dw_1.Sort()
                dw_1.CalculateGroups()
            End If

        End If


    End Sub

    ''' <summary>
    ''' Copies the choices made in a standard PrintDialog (copies, page range, collation, printer)
    ''' onto the DataWindow print properties, then prints through the DataWindow itself.
    ''' </summary>
    Private Sub ue_print()
        Dim dwprint As New PrintDialog()
        Dim prt_type As Boolean = True
        Dim temp_ps As New Printing.PrinterSettings
        dwprint.PrinterSettings = temp_ps


        dwprint.PrinterSettings.PrintRange = Printing.PrintRange.AllPages

        '全印刷ページ数の取得（取得できない場合は最大ページ数）
        Dim pagecount As Integer
        Try
            ' The DataWindow evaluates the total page count over all rows to set the dialog's page
            ' limits; if that fails, the fallback lets the user enter any page number.
            pagecount = CInt(dw_1.Describe("Evaluate('pagecount()', " & dw_1.RowCount.ToString & ")"))
        Catch ex As Exception
            pagecount = 32767
        End Try

        dwprint.PrinterSettings.MaximumPage = pagecount
        dwprint.PrinterSettings.MinimumPage = 1
        dwprint.PrinterSettings.FromPage = 1
        dwprint.PrinterSettings.ToPage = pagecount

        dwprint.AllowPrintToFile = False
        dwprint.AllowSelection = True
        dwprint.AllowSomePages = True
        dwprint.PrinterSettings.Copies = 1
        dwprint.ShowHelp = True
        If dwprint.ShowDialog() = Windows.Forms.DialogResult.OK Then

            dw_1.Modify("DataWindow.Print.Copies = " & dwprint.PrinterSettings.Copies.ToString)

            '印刷ページ指定文字列の生成
            Dim pagerange As String
            Dim lastpageno As Integer

            ' An empty string means all pages; Selection prints only the page holding the last row
            ' currently shown; SomePages with From 2 and To 5 produces "2-5".
            Select Case dwprint.PrinterSettings.PrintRange
                Case Printing.PrintRange.AllPages
                    pagerange = ""
                Case Printing.PrintRange.Selection
                    Try
                        lastpageno = CInt(dw_1.Describe("Datawindow.LastRowOnPage"))
                        pagerange = dw_1.Describe("Evaluate('page()', " & lastpageno.ToString & ")")
                    Catch ex As Exception
                        pagerange = ""
                    End Try
                Case Printing.PrintRange.SomePages
                    pagerange = dwprint.PrinterSettings.FromPage.ToString & "-" & dwprint.PrinterSettings.ToPage.ToString
            End Select

            '印刷ページ指定文字列の設定
            dw_1.Modify("DataWindow.Print.Page.Range = '" & pagerange & "'")

            Dim collate As String
            Select Case dwprint.PrinterSettings.Collate   ' 印刷の際にコピーの単位で印刷する（True:指定時）
                Case True
                    collate = "yes"
                Case False
                    collate = "no"
            End Select
            dw_1.Modify("DataWindow.Print.Collate = " & collate)

            '印刷プリンタの設定
            dw_1.Modify("DataWindow.Print.PrinterName = '" & dwprint.PrinterSettings.PrinterName & "'")

            Try
                ' On a print failure the method returns before the billing question, so no flag is
                ' changed.
                dw_1.Print(prt_type)
            Catch ex As Exception
                MessageBox.Show("印刷に失敗しました。" & vbCrLf & ex.Message)
                Exit Sub
            End Try
            ' Only a successful print leads to this question, and answering Yes updates the flags
            ' of the last successfully queried range, not of the printed rows themselves.
            If MessageBox.Show("配達記録の今回対象データに、請求印刷済みのチェックを入れますか？", "", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                If ue_update() = False Then
                    Exit Sub
                End If
            End If

        End If
        dwprint.Dispose()

    End Sub

    ''' <summary>
    ''' Runs one UPDATE inside a transaction on theConnection. It sets seikyu_flg to '1' and
    ''' koshin_dt to now for buy rows of irai_id whose hasou_dt falls within idt_s..idt_e and that
    ''' are still flagged '0' for both seikyu_flg and nyukin_flg. It returns True after commit, even
    ''' when no rows matched. On an exception it rolls back, shows a message and returns the default
    ''' False.
    ''' </summary>
    Friend Overridable Function ue_update() As Boolean
        '請求印刷済みフラグを更新する
        Dim l_dt_s As DateTime
        Dim l_cnt As Integer
        Dim updatecmd As New OleDbCommand()

        l_dt_s = DateTime.Now

        updatecmd.Connection = theConnection
        updatecmd.Transaction = updatecmd.Connection.BeginTransaction()
        updatecmd.CommandType = CommandType.Text

        updatecmd.CommandText = "update buy " & _
                                " set seikyu_flg = '1', " & _
                                " koshin_dt = ? " & _
                                " where buy.irai_id = ? and " & _
                                " buy.hasou_dt between ? and ? and " & _
                                " buy.seikyu_flg = '0' and buy.nyukin_flg = '0' "
        ' OleDb binds the ? placeholders by position, so these Add calls must stay in the same
        ' order as the placeholders in the SQL text.
        updatecmd.Parameters.Add("koshin_dt", OleDbType.Date).Value = l_dt_s
        updatecmd.Parameters.Add("irai_id", OleDbType.BigInt).Value = irai_id
        updatecmd.Parameters.Add("hasou_dt_s", OleDbType.Date).Value = idt_s
        updatecmd.Parameters.Add("hasou_dt_e", OleDbType.Date).Value = idt_e

        Try
            l_cnt = updatecmd.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("請求書発行済フラグの更新に失敗しました。" & ControlChars.CrLf & ex.Message, "エラー")
            updatecmd.Transaction.Rollback()
            Exit Function
        End Try

        updatecmd.Transaction.Commit()

        ue_update = True

    End Function


    ''' <summary>
    ''' Passes the current remarks to the dialog and adopts the edits only when ib_rc is True, then
    ''' re-queries silently because the remarks are retrieval arguments.
    ''' </summary>
    Private Sub cb_biko_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_biko.Click
        Dim lc_w As New w_seikyusyo_biko

        lc_w.is_biko1 = biko1
        lc_w.is_biko2 = biko2
        lc_w.is_biko3 = biko3

        lc_w.ShowDialog()

        If lc_w.ib_rc = False Then
            lc_w.Dispose()
            Exit Sub
        End If

        biko1 = lc_w.is_biko1
        biko2 = lc_w.is_biko2
        biko3 = lc_w.is_biko3
        lc_w.Dispose()

        ue_query(1)

    End Sub

    ''' <summary>
    ''' Needs retrieved rows, because the amount is read from row 1. The options dialog provides two
    ''' flags: is_ck1 chooses the l_print_out value, and is_ck2 chooses whether the requester id is
    ''' printed. DenPrint must return exactly "ok" to count as success.
    ''' </summary>
    Private Sub cb_yubin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_yubin.Click
        ' 郵便取扱票印刷
        If dw_1.RowCount <= 0 Then
            MessageBox.Show("請求書が検索されていません。", "確認")
            Exit Sub
        End If

        Dim lc_w As New w_toriatukai_option, ls_ck1, ls_ck2 As String, lc_irai As c_irai, l_print_out As Boolean, ls_rtn As String

        lc_w.ShowDialog()

        If lc_w.ib_rc = False Then
            lc_w.Dispose()
            Exit Sub
        End If

        ls_ck1 = lc_w.is_ck1
        ls_ck2 = lc_w.is_ck2
        lc_w.Dispose()

        lc_irai = New c_irai()

        If lc_irai.searchkey(irai_id) = False Then
            MessageBox.Show("依頼主情報の取得に失敗しました。")
            Exit Sub
        End If

        Dim ld_syubetu As String = "51"

        Dim lstr_tegata As str_print
        Dim lstrIraiPrint As str_print
        With lstrIraiPrint
            If ls_ck2 = "1" Then
                ' The id is zero-padded to seven digits, so irai_id 42 becomes "0000042".
                .id = Format(irai_id, "0000000")
            Else
                .id = ""
            End If

            .name1 = lc_irai.irai_name
            .yagou = lc_irai.irai_name2
            .kana = lc_irai.irai_kana
            .zip = lc_irai.irai_zip
            .address1 = lc_irai.irai_add1
            .address2 = lc_irai.irai_add2
            .tel = lc_irai.irai_tel
            .fax = lc_irai.irai_fax
        End With

        Dim lstrIraiSyohin As str_syohin_print
        With lstrIraiSyohin
            ' Only the first row's seikyu_amount is used, so the slip shows that single value
            ' whatever the other rows hold.
            .tanka = dw_1.GetItemDouble(1, "seikyu_amount").ToString
        End With

        If ls_ck1 = "1" Then
            l_print_out = True
        Else
            l_print_out = False
        End If

        ls_rtn = DenPrint.f_get_print_exe(ld_syubetu, lstrIraiPrint, lstr_tegata, lstrIraiSyohin, 1, l_print_out)

        If ls_rtn <> "ok" Then
            MessageBox.Show("印刷発行の呼び出しに失敗しました。", "確認")
            Exit Sub
        End If

    End Sub

    Private Sub cb_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_close.Click

        '戻る

        Me.Close()

    End Sub

    ''' <summary>
    ''' Binds dw_1 to its library, object and the shared SQLCA transaction, loads the default
    ''' remarks, then enters preview so the initial ib_preview value of True matches the screen.
    ''' </summary>
    Private Sub wf_InitialSetup()
        Dim topcnt As Integer = 1
        Dim lc_opt As c_option

        Me.Text = w_title

        dw_1.LibraryList = dw_library

        dw_1.DataWindowObject = dw_name

        dw_1.SetTransaction(SQLCA)

        lc_opt = New c_option
        lc_opt.SearchKey()

        ' In VB a String compared with Nothing by = is also equal when it is empty, so both a null
        ' and an empty option value end up as "".
        If Not lc_opt.biko1 = Nothing Then
            biko1 = lc_opt.biko1
        Else
            biko1 = ""
        End If

        If Not lc_opt.biko2 = Nothing Then
            biko2 = lc_opt.biko2
        Else
            biko2 = ""
        End If

        If Not lc_opt.biko3 = Nothing Then
            biko3 = lc_opt.biko3
        Else
            biko3 = ""
        End If

        setpreview(ii_magnification)

    End Sub

    ''' <summary>
    ''' Always switches preview on and returns True. The zoom is capped at 32000, so 50000 is
    ''' applied as 32000. Callers here pass no rulers argument, so rulers are set to "no".
    ''' </summary>
    Private Function setpreview(ByVal ai_zoom As Decimal, Optional ByVal ai_rulers As Integer = 0) As Boolean

        'Previewモードの設定
        Dim rulers, l_value As String

        dw_1.Modify("datawindow.Print.Preview = Yes")
        l_value = dw_1.Describe("datawindow.Print.Preview = Yes")
        If ai_zoom > Decimal.Parse("32000") Then
            ai_zoom = Decimal.Parse("32000")
        End If
        dw_1.Modify("datawindow.Print.Preview.Zoom = " & ai_zoom.ToString)

        Select Case ai_rulers
            Case 0
                rulers = "no"
            Case 1
                rulers = "yes"
        End Select
        dw_1.Modify("datawindow.Print.Preview.Rulers = " & rulers)

        Return True
    End Function

    ''' <summary>
    ''' Each page button passes its own numeric ScrollAction code to dw_1.Scroll, and any exception
    ''' is swallowed so a failed scroll simply does nothing.
    ''' </summary>
    Private Sub cb_top_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_top.Click
        '最初のページに移動
        Dim luo_err As System.Exception

        Try
            dw_1.Scroll(CType(1324, Sybase.DataWindow.ScrollAction))
        Catch luo_err
            Return
        End Try

    End Sub

    Private Sub cb_front_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_front.Click
        '前のページに移動

        Dim luo_err As System.Exception

        Try
            dw_1.Scroll(CType(1319, Sybase.DataWindow.ScrollAction))
        Catch luo_err
            Return
        End Try

    End Sub

    Private Sub cb_next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_next.Click
        '次のページに移動

        Dim luo_err As System.Exception

        Try
            dw_1.Scroll(CType(1318, Sybase.DataWindow.ScrollAction))
        Catch luo_err
            Return
        End Try

    End Sub

    Private Sub cb_last_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_last.Click
        '最後のページに移動

        Dim luo_err As System.Exception

        Try
            dw_1.Scroll(CType(1326, Sybase.DataWindow.ScrollAction))
        Catch luo_err
            Return
        End Try


    End Sub

    ''' <summary>
    ''' Refreshes the parent's list on every close, so that changed billing flags appear there.
    ''' </summary>
    Private Sub w_seikyusyo_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        wparent.dw3retrieve()

    End Sub

    ''' <summary>
    ''' All eight radio buttons share one handler; switching a pair raises CheckedChanged on both
    ''' buttons, so a single click runs two silent queries.
    ''' </summary>
    Private Sub addrbhandle()
        AddHandler kikan_rb1.CheckedChanged, AddressOf rb_CheckedChanged
        AddHandler kikan_rb2.CheckedChanged, AddressOf rb_CheckedChanged
        AddHandler hiduke_rb1.CheckedChanged, AddressOf rb_CheckedChanged
        AddHandler hiduke_rb2.CheckedChanged, AddressOf rb_CheckedChanged
        AddHandler print_rb1.CheckedChanged, AddressOf rb_CheckedChanged
        AddHandler print_rb2.CheckedChanged, AddressOf rb_CheckedChanged
        AddHandler keisyo_rb1.CheckedChanged, AddressOf rb_CheckedChanged
        AddHandler keisyo_rb2.CheckedChanged, AddressOf rb_CheckedChanged
    End Sub

    Private Sub rb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ue_query(1)
    End Sub

    ''' <summary>
    ''' Runs on each change of kikan_rb1 and treats rb1 being unchecked as rb2 being selected. The
    ''' selected button is painted dark green with white text and the other is reset to system
    ''' colours.
    ''' </summary>
    Private Sub kikan_rb1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles kikan_rb1.CheckedChanged

        If kikan_rb1.Checked = True Then
            kikan_rb2.BackColor = System.Drawing.SystemColors.Control
            kikan_rb2.ForeColor = System.Drawing.SystemColors.ControlText

            kikan_rb1.BackColor = System.Drawing.Color.DarkGreen
            kikan_rb1.ForeColor = System.Drawing.Color.White

        Else
            kikan_rb1.BackColor = System.Drawing.SystemColors.Control
            kikan_rb1.ForeColor = System.Drawing.SystemColors.ControlText

            kikan_rb2.BackColor = System.Drawing.Color.DarkGreen
            kikan_rb2.ForeColor = System.Drawing.Color.White

        End If

    End Sub

    ''' <summary>
    ''' Same highlighting as for the kikan pair, driven only by hiduke_rb1's state.
    ''' </summary>
    Private Sub hiduke_rb1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hiduke_rb1.CheckedChanged

        If hiduke_rb1.Checked = True Then
            hiduke_rb2.BackColor = System.Drawing.SystemColors.Control
            hiduke_rb2.ForeColor = System.Drawing.SystemColors.ControlText

            hiduke_rb1.BackColor = System.Drawing.Color.DarkGreen
            hiduke_rb1.ForeColor = System.Drawing.Color.White

        Else

            hiduke_rb1.BackColor = System.Drawing.SystemColors.Control
            hiduke_rb1.ForeColor = System.Drawing.SystemColors.ControlText

            hiduke_rb2.BackColor = System.Drawing.Color.DarkGreen
            hiduke_rb2.ForeColor = System.Drawing.Color.White

        End If
    End Sub

    ''' <summary>
    ''' Same highlighting as for the kikan pair, driven only by print_rb1's state.
    ''' </summary>
    Private Sub print_rb1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles print_rb1.CheckedChanged

        If print_rb1.Checked = True Then
            print_rb2.BackColor = System.Drawing.SystemColors.Control
            print_rb2.ForeColor = System.Drawing.SystemColors.ControlText

            print_rb1.BackColor = System.Drawing.Color.DarkGreen
            print_rb1.ForeColor = System.Drawing.Color.White

        Else

            print_rb1.BackColor = System.Drawing.SystemColors.Control
            print_rb1.ForeColor = System.Drawing.SystemColors.ControlText

            print_rb2.BackColor = System.Drawing.Color.DarkGreen
            print_rb2.ForeColor = System.Drawing.Color.White

        End If

    End Sub

    ''' <summary>
    ''' Same highlighting as for the kikan pair, driven only by keisyo_rb1's state.
    ''' </summary>
    Private Sub keisyo_rb1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles keisyo_rb1.CheckedChanged

        If keisyo_rb1.Checked = True Then
            keisyo_rb2.BackColor = System.Drawing.SystemColors.Control
            keisyo_rb2.ForeColor = System.Drawing.SystemColors.ControlText

            keisyo_rb1.BackColor = System.Drawing.Color.DarkGreen
            keisyo_rb1.ForeColor = System.Drawing.Color.White

        Else
            keisyo_rb1.BackColor = System.Drawing.SystemColors.Control
            keisyo_rb1.ForeColor = System.Drawing.SystemColors.ControlText

            keisyo_rb2.BackColor = System.Drawing.Color.DarkGreen
            keisyo_rb2.ForeColor = System.Drawing.Color.White

        End If

    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub
End Class
