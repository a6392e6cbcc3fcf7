' Shows a report for a chosen date range and selection type in dw_1, usually in print-preview
' mode, and lets the user toggle preview, change zoom, page through the report and print it. The
' caller must set dw_name, dw_library and w_title before the form loads, because the Load handler
' passes them to wf_InitialSetup. That routine binds dw_1 to the library, the report object and
' the SQLCA transaction. ii_magnification and ib_preview are state shared by the preview, zoom and
' setup routines, and each of them goes through setpreview to turn preview on with the stored
' zoom. Printing fills a PrintDialog from the report's page count and copies the user's choices
' into DataWindow print properties before printing.
Option Strict On

Imports System.Drawing.Printing

Public Class w_kaisyujokyo

    ''' <summary>
    ''' dw_name and dw_library are read only in wf_InitialSetup, so changing them after Load has no
    ''' effect on dw_1.
    ''' </summary>
    Public dw_name As String
    Public dw_library As String
    Public w_title As String
    ''' <summary>
    ''' Zoom percentage reapplied each time preview is switched back on; it starts at 100.
    ''' </summary>
    Public ii_magnification As Decimal = 100
    ''' <summary>
    ''' Starts True because wf_InitialSetup turns preview on during Load, so the first toggle
    ''' switches preview off.
    ''' </summary>
    Public ib_preview As Boolean = True
    Public pap As PaperKind

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    Private Sub w_kaisyujokyo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '最大化して表示
        WindowState = FormWindowState.Maximized
        ' Repaints the maximized window before setup binds and configures the report.
        Me.Refresh()

        '初期設定処理
        Call wf_InitialSetup()
    End Sub

    Private Sub cb_query_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_query.Click
        Call ue_query()
    End Sub

    ''' <summary>
    ''' Only the date parts of the pickers are passed, so the range covers whole days; rb1 checked
    ''' sends type "1", otherwise "2".
    ''' </summary>
    Private Sub ue_query()
        Dim TentativeDate As Date
        Dim Start_Time As Date
        Dim select_type As String
        Dim rtn As Int32
        Start_Time = System.Convert.ToDateTime(dt_s.Value.Date)
        TentativeDate = System.Convert.ToDateTime(dt_e.Value.Date)
        If rb1.Checked = True Then
            select_type = "1"
        Else
            select_type = "2"
        End If
        ' Retrieve returns the row count, so zero rows or a negative error result both show the
        ' no-data message.
        rtn = Me.dw_1.Retrieve(Start_Time, TentativeDate, select_type)

        '2004/12/08 追加
        'データが１件もなかった場合
        If rtn <= 0 Then System.Windows.Forms.MessageBox.Show("指定された条件に該当するデータが存在しません。")

    End Sub

    Private Sub cb_preview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_preview.Click
        '印刷プレビューON/OFF
        Call ue_preview()
    End Sub
    ''' <summary>
    ''' Turning preview back on goes through setpreview, which restores the stored zoom with rulers
    ''' off.
    ''' </summary>
    Private Sub ue_preview()

        If ib_preview = True Then
            Me.dw_1.Modify("datawindow.Print.Preview = No")
            ib_preview = False
        Else
            Call setpreview(ii_magnification, 0)
            ib_preview = True
        End If
    End Sub

    Private Sub cb_zoom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_zoom.Click
        '表示倍率変更
        Call ue_zoom()
    End Sub
    ''' <summary>
    ''' The zoom dialog is modal, so ib_rt and ii_zoom are read only after it closes; ib_rt False
    ''' means cancel, and the stored zoom is left unchanged.
    ''' </summary>
    Private Sub ue_zoom()


        Dim lw_win As w_zoom


        lw_win = New w_zoom
        lw_win.ShowDialog()

        If lw_win.ib_rt = False Then
            lw_win.Dispose()
            Exit Sub
        End If
        ii_magnification = lw_win.ii_zoom
        '倍率が入力されていない場合
        If IsNothing(ii_magnification) Then
            ii_magnification = 0
        End If
        '倍率が０の場合
        If ii_magnification = 0 Then
            lw_win.Dispose()
            Exit Sub
        End If

        '倍率設定
        lw_win.Dispose()
        Call setpreview(ii_magnification, 0)
        ' setpreview always forces preview on, so the flag is set to keep the next toggle in step.
        ib_preview = True
    End Sub

    Private Sub cb_print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_print.Click
        '印刷
        Call ue_print()
    End Sub
    Private Sub ue_print()
        Dim lstr_print As String
        Dim li_printpage As Integer
        Dim lstr_return As String
        Dim lstr_startrow As String
        Dim lstr_printrange As String
        Dim rtn As Integer

        Dim pd As New PrintDialog
        Dim pps As New PrinterSettings
        pd.PrinterSettings = pps
        pd.PrinterSettings.PrintRange = PrintRange.AllPages

        Try
            ' Evaluates pagecount() at the last row; if the answer is not a number, 32767 is used
            ' so the dialog accepts any page range.
            lstr_return = Me.dw_1.Describe("Evaluate('pagecount()', " & Me.dw_1.RowCount.ToString() & ")")
            rtn = System.Convert.ToInt32(lstr_return)
        Catch ex As Exception
            rtn = 32767
        End Try
        ' These bounds make the dialog default to the whole report, e.g. pages 1 to 5 for a
        ' five-page report.
        pd.PrinterSettings.MaximumPage = rtn
        pd.PrinterSettings.MinimumPage = 1
        pd.PrinterSettings.FromPage = 1
        pd.PrinterSettings.ToPage = rtn
        pd.AllowPrintToFile = False
        pd.AllowSelection = True
        pd.AllowSomePages = True
        pd.PrinterSettings.Copies = 1
        pd.ShowHelp = True

        If pd.ShowDialog = DialogResult.OK Then
            dw_1.Modify("DataWindow.Print.Copies = " & pd.PrinterSettings.Copies.ToString)
            Select Case pd.PrinterSettings.PrintRange
                Case PrintRange.AllPages : lstr_printrange = "" 'print all
                ' Selection prints the page on screen: the last row visible on that page is looked
                ' up and page() evaluated for it, e.g. row 40 on page 2 gives range "2"; any
                ' failure falls back to all pages.
                Case PrintRange.Selection
                    Try
                        'print onlyselected
                        lstr_startrow = Me.dw_1.Describe("Datawindow.LastRowOnPage")
                        li_printpage = System.Convert.ToInt32(lstr_startrow)
                        lstr_return = Me.dw_1.Describe("Evaluate('page()', " & li_printpage.ToString & ")")
                        lstr_printrange = lstr_return
                    Catch ex As Exception
                        lstr_printrange = ""
                    End Try
                ' Some pages becomes a text range such as "3-5".
                Case PrintRange.SomePages : lstr_printrange = pd.PrinterSettings.FromPage.ToString & "-" & pd.PrinterSettings.ToPage.ToString
            End Select

            ' An empty range string prints every page.
            Me.dw_1.Modify("DataWindow.Print.Page.Range = '" & lstr_printrange & "'")
            Select Case pd.PrinterSettings.Collate
                Case False : lstr_print = "no"
                Case True : lstr_print = "yes"
            End Select
            Me.dw_1.Modify("DataWindow.Print.Collate = " & lstr_print)

            Me.dw_1.Modify("DataWindow.Print.PrinterName = '" & pd.PrinterSettings.PrinterName & "'")

            Try
                Me.dw_1.Print(True)
            Catch ex As Exception
                ' Print errors are caught and shown with the exception message, so the form stays
                ' open.
                System.Windows.Forms.MessageBox.Show("印刷に失敗しました。" & vbCrLf & ex.Message)
            End Try

        End If
        pd.Dispose()

    End Sub

    Private Sub cb_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_close.Click
        '閉じる
        Me.Close()

    End Sub


    ''' <summary>
    ''' The library list is set before DataWindowObject so the object can be found in it, and the
    ''' transaction is set before any Retrieve.
    ''' </summary>
    Private Sub wf_InitialSetup()
        Dim li_zoom As Integer = 1 '-1:小さく、0:標準、１：大きく
        Me.Text = Me.w_title
        Me.dw_1.LibraryList = dw_library

        Me.dw_1.DataWindowObject = dw_name
        Me.dw_1.SetTransaction(SQLCA)
        Call setpreview(ii_magnification, 0)  ' 2003.11.25 初期拡大率がおかしかったのを修正
    End Sub

    ''' <summary>
    ''' Zoom above 32000 is clamped, e.g. 50000 becomes 32000; the function returns True in every
    ''' case.
    ''' </summary>
    Private Function setpreview(ByVal ai_zoom As Decimal, ByVal ai_rulers As Integer) As Boolean

        '印刷プレビューモードにする 
        '引数１－倍率 -1 : 横にあわせる 
        '            その他: 指定倍率
        '引数２－定規 0 : なし
        '            1 : あり
        '戻り値 正常 true 異常 false
        Dim lstr_modify As String
        Dim lstr_selectzoom As String
        Dim lstr_return As String
        '印刷プレビューに変更
        Me.dw_1.Modify("datawindow.Print.Preview = Yes")
        lstr_modify = Me.dw_1.Describe("datawindow.Print.Preview = Yes")

        '倍率の設定
        If ai_zoom > 32000 Then
            ai_zoom = 32000
        End If
        lstr_selectzoom = ai_zoom.ToString
        Me.dw_1.Modify("datawindow.Print.Preview.Zoom = " & lstr_selectzoom)
        '定規の設定
        Select Case ai_rulers
            Case 0
                lstr_return = "no"
            Case 1
                lstr_return = "yes"
        End Select
        Me.dw_1.Modify("datawindow.Print.Preview.Rulers = " & lstr_return)

        Return True
    End Function

    ''' <summary>
    ''' Scroll errors are ignored, so the paging buttons do nothing when the report cannot scroll.
    ''' </summary>
    Private Sub cb_top_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_top.Click
        Try
            Me.dw_1.Scroll(Sybase.DataWindow.ScrollAction.TopOfDocument)
        Catch ex As Exception
        End Try
    End Sub


    Private Sub cb_front_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_front.Click
        Try
            Me.dw_1.Scroll(Sybase.DataWindow.ScrollAction.PageUp)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cb_next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_next.Click
        Try
            Me.dw_1.Scroll(Sybase.DataWindow.ScrollAction.PageDown)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cb_last_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_last.Click
        Try
            Me.dw_1.Scroll(Sybase.DataWindow.ScrollAction.BottomOfDocument)
        Catch ex As Exception
        End Try
    End Sub

End Class
