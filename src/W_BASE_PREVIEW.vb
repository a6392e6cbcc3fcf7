' Shows a DataWindow report in a maximized preview window and lets the user switch between preview
' and plain display, change the zoom, page through the report and print it. On Load,
' wf_InitialSetup binds dw_1 to the object named in dw_name from dw_library and to SQLCA, then
' ue_query retrieves rows and yousi labels the paper size and orientation. The caller sets the
' public fields dw_name, dw_library, w_title and is_prt_flg before the form loads.
' ii_magnification and ib_preview carry the zoom level and display mode between the zoom, preview
' and print handlers. When is_prt_flg is "0", printing marks each row's nohin_prt_flg as "1" and
' commits the change through ue_update.
Option Strict Off
Option Explicit On
Public Class w_base_preview
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナ サポート コード "
	
	Public Sub New()
		MyBase.New()
		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub
#End Region
	
	''' <summary>
	''' Read in wf_InitialSetup during Load, so these must be assigned before the form is shown;
	''' dw_name also picks the retrieve path in ue_query and hides cb_preview for three objects.
	''' </summary>
	Public dw_name As String
	Public dw_library As String
	Public w_title As String
	
	''' <summary>
	''' Zoom percentage that is reused each time preview is switched back on; it starts at 100 and
	''' is otherwise set only from the zoom dialog.
	''' </summary>
	Public ii_magnification As Decimal = 100 '倍率変更用に保持
	''' <summary>
	''' True while dw_1 is in print-preview mode; it starts True because wf_InitialSetup turns
	''' preview on.
	''' </summary>
	Public ib_preview As Boolean = True  'プレビュー用に保持
    ''' <summary>
    ''' Only the value "0" makes ue_print mark rows as issued and save them; any other value prints
    ''' without touching the flags.
    ''' </summary>
    Public is_prt_flg As String  '納品書発行フラグ
    ''' <summary>
    ''' Paper orientation and size codes are read once from the DataWindow object at setup, and
    ''' yousi turns them into the label text.
    ''' </summary>
    Public is_motoyousimuki As Integer
    Public is_motoyousisize As Integer
    ''' <summary>
    ''' Set by yousi from the paper-size code; it keeps its previous value when the code has no
    ''' matching case.
    ''' </summary>
    Public pap As System.Drawing.Printing.PaperKind

	Private Sub cb_close_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cb_close.Click
		Me.Close()
	End Sub
	
	Private Sub cb_query_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_query.Click
		Call ue_query()
	End Sub
	
	
	Private Sub ue_query()
		
		' 検索
		Dim row As Integer
		
		' d_nohinsyo_main is not retrieved here; every other object is retrieved with no
		' arguments, and row receives the retrieved row count.
		Select Case dw_name
			Case Is = "d_nohinsyo_main"
			Case Else
                row = dw_1.Retrieve()
		End Select
		
		'結果チェック
		If row <= 0 Then
            MessageBox.Show("指定された条件に該当するデータが存在しません。")
			Exit Sub
		End If
		
		'用紙サイズチェック
		Call yousi()
	End Sub
	
    Private Sub cb_preview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_preview.Click
        Call ue_preview()
    End Sub

    ''' <summary>
    ''' Toggles between print preview and normal display; switching preview back on goes through
    ''' setpreview, so the last zoom chosen is kept and rulers are always off.
    ''' </summary>
    Private Sub ue_preview()

        ' プレビュー表示

        If ib_preview = True Then
            'テキストに戻す 
            dw_1.Modify("datawindow.Print.Preview = No")
            ib_preview = False
        Else
            'プレビューに戻す　
            Call setpreview(ii_magnification, 0)
            ib_preview = True
        End If

    End Sub

    Private Sub cb_zoom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_zoom.Click
        Call ue_zoom()
    End Sub

    ''' <summary>
    ''' Opens w_zoom modally and, only when it reports a change through ib_rt with a nonzero
    ''' ii_zoom, reapplies preview at that zoom. The dialog is disposed on each exit path because a
    ''' form shown with ShowDialog is not disposed when it closes.
    ''' </summary>
    Private Sub ue_zoom()

        ' 倍率変更 
        Dim w_win As w_zoom

        w_win = New w_zoom

        w_win.ShowDialog()

        '倍率変更をしていなければリターン
        '↓x=True 呼ばれて次の動作 x=False 何もせず抜けた。
        If w_win.ib_rt = False Then
            ' ウィンドウのクローズ
            w_win.Dispose()
            Exit Sub
        End If

        ii_magnification = w_win.ii_zoom

        'nullのとき  '0
        If IsNothing(ii_magnification) Then
            ii_magnification = 0
        End If

        '０は使用できない　（？？）
        If ii_magnification = 0 Then
            ' ウィンドウのクローズ
            w_win.Dispose()
            Exit Sub
        End If

        ' ウィンドウのクローズ
        w_win.Dispose()

        'プレビューに戻す
        Call setpreview(ii_magnification, 0)
        ' Set explicitly because zooming from the plain display also switches the report back into
        ' preview.
        ib_preview = True

    End Sub
	
	Private Sub cb_print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_print.Click
		Call ue_print()
	End Sub
	
	
	''' <summary>
	''' Sizes a print dialog from the report's page count, optionally marks all rows as issued and
	''' commits, copies the chosen copies, page range, collation and printer into DataWindow print
	''' properties, then prints.
	''' </summary>
	Private Sub ue_print()
		
		Dim mypd As New PrintDialog
        Dim myps As New Printing.PrinterSettings

		mypd.PrinterSettings = myps
		mypd.PrinterSettings.PrintRange = Printing.PrintRange.AllPages
		
		'最大設定可能ページ数
		Dim i_maxpage As Integer
		Dim i_rowcount As Integer
		Dim exp As Exception '例外
		
		Try
			' Evaluates pagecount() at the last row to get the total number of pages; if the
			' result cannot be converted to an integer, 32767 is used as the upper page limit
			' instead.
			i_maxpage = System.Convert.ToInt32(dw_1.Describe("Evaluate('pagecount()', " & dw_1.RowCount.ToString & ")"))
		Catch exp
			'例外が発生したときの処理
			i_maxpage = 32767
		End Try
		
		'MDIFrame内最大ページ数をdの最大設定可能ページ数とする
		mypd.PrinterSettings.MaximumPage = i_maxpage
		mypd.PrinterSettings.MinimumPage = 1
		mypd.PrinterSettings.FromPage = 1
		mypd.PrinterSettings.ToPage = i_maxpage
		mypd.AllowPrintToFile = False
		mypd.AllowSelection = True '[選択した部分を印刷]ラジオボタンを有効にする
		mypd.AllowSomePages = True '[ページ指定][開始ページ][終了ページ]コントロールを有効にする
		mypd.PrinterSettings.Copies = 1
		mypd.ShowHelp = True
		
		Dim str_collate As String
		Dim str_range As String
		Dim i_lastrowonpage As Integer
		Dim exp2 As Exception
		Dim exp3 As Exception '例外
		
		'ダイアログボックスを表示

		If mypd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
			' DataWindow rows are numbered from 1, so the loop covers rows 1 to RowCount
			' inclusive.
			i_rowcount = 1
			
			' 納品書発行フラグが"0:未発行"の場合はすべて"1:発行した"に設定し、更新する
			If is_prt_flg = "0" Then
				While i_rowcount <= dw_1.RowCount
					dw_1.SetItemString(i_rowcount, "nohin_prt_flg", "1")
					i_rowcount = i_rowcount + 1
				End While
				' The result of ue_update is not checked here, so printing goes ahead whether or
				' not the commit succeeded.
				Call ue_update()
			End If
			
			dw_1.Modify("DataWindow.Print.Copies = " & mypd.PrinterSettings.Copies.ToString)
			
			Select Case mypd.PrinterSettings.PrintRange
				Case System.Drawing.Printing.PrintRange.AllPages
					' An empty range string prints every page, matching the AllPages choice.
					str_range = ""
				Case System.Drawing.Printing.PrintRange.Selection
					'現在のページのページ番号を取得する
					Try
						' Takes the last row shown on the current page and evaluates page() at
						' that row, so only the page being viewed is printed; if either step
						' throws, the range falls back to empty, which prints all pages.
						i_lastrowonpage = System.Convert.ToInt32(dw_1.Describe("Datawindow.LastRowOnPage"))
						str_range = dw_1.Describe("Evaluate('page()', " & i_lastrowonpage.ToString & ")")
					Catch exp2
						'例外が発生したときの処理
						str_range = ""
					End Try
				Case System.Drawing.Printing.PrintRange.SomePages
					' For example, From 2 and To 5 give the range "2-5".
					str_range = mypd.PrinterSettings.FromPage.ToString & "-" & mypd.PrinterSettings.ToPage.ToString
			End Select
			dw_1.Modify("DataWindow.Print.Page.Range = '" & str_range & "'")
			
			Select Case mypd.PrinterSettings.Collate
				Case False
					str_collate = "no"
				Case True
					str_collate = "yes"
			End Select
			' Collate True becomes "yes" and False becomes "no" in the DataWindow property syntax.
			dw_1.Modify("DataWindow.Print.Collate = " & str_collate)
			' The printer name is quoted so that a name containing spaces stays one value in the
			' Modify expression.
			dw_1.Modify("DataWindow.Print.PrinterName = '" & mypd.PrinterSettings.PrinterName & "'")
			
			' 印刷処理
			Try 
                ' Errors from printing are caught and shown. By this point the flags have already
                ' been saved, so they are set back to "0" and saved again.
                dw_1.Print(True)
            Catch exp3
                '例外が発生したときの処理
                MessageBox.Show(exp3.Message & vbCrLf & "印刷に失敗しました。", _
                        "印刷エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                If is_prt_flg = "0" Then
                    For i_rowcount = 1 To dw_1.RowCount
                        dw_1.SetItemString(i_rowcount, "nohin_prt_flg", "0")
                    Next
                    Call ue_update()
                End If
            End Try
		End If
		
		' ウィンドウのクローズ
		mypd.Dispose()
	End Sub
	
	
    ''' <summary>
    ''' Maximizes and repaints before setup and retrieval so the window is visible while data loads;
    ''' wf_InitialSetup must run first because ue_query needs dw_1 bound to its object and
    ''' transaction.
    ''' </summary>
    Private Sub w_base_preview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        WindowState = System.Windows.Forms.FormWindowState.Maximized
        Refresh()
        Call wf_InitialSetup()
        Call ue_query()
    End Sub

    Private Sub wf_InitialSetup()
        Dim rec_count As Integer = 1

        ' ウィンドウを開いたとき処理

        Me.Text = w_title

        'プレビュー画面を表示
        dw_1.LibraryList = dw_library
        ' LibraryList is set before DataWindowObject so the object is looked up in that library;
        ' SetTransaction then binds SQLCA for the later Retrieve and commit.
        dw_1.DataWindowObject = dw_name
        dw_1.SetTransaction(SQLCA)

        ' 初期値取得
        is_motoyousisize = System.Convert.ToInt32(dw_1.GetProperty("DataWindow.Print.Paper.Size"))
        is_motoyousimuki = System.Convert.ToInt32(dw_1.GetProperty("DataWindow.Print.Orientation"))

        Call setpreview(ii_magnification, 0)

        Select Case dw_name
            ' These three objects hide the preview toggle, so they stay in preview mode.
            Case "d_nohinsyo_main", "d_seikyu_meisai_main", "d_seikyu_gokei_toi"
                cb_preview.Visible = False
        End Select
    End Sub

    '現在の用紙サイズおよび向きを表示
    Private Sub yousi()

        '現在の用紙サイズおよび向きを表示
        Dim ii_yousimuki1 As Integer
        ' Example: size code 9 with orientation 2 gives "A4-縦". Code 0 and any code without a case
        ' leave the text empty and pap unchanged, and orientation codes other than 1 and 2 add no
        ' suffix.
        Dim ii_yousisize1 As Integer = is_motoyousisize

        txt_yousi.Text = ""
        Select Case ii_yousisize1
            Case 0 '特例　見つからない
            Case 1
                txt_yousi.Text = "Letter 8 1/2 x 11 インチ"
                pap = System.Drawing.Printing.PaperKind.Letter
            Case 2
                txt_yousi.Text = "LetterSmall 8 1/2 x 11 インチ"
                pap = System.Drawing.Printing.PaperKind.LetterSmall
            Case 3
                txt_yousi.Text = "Tabloid 17 x 11 インチ"
                pap = System.Drawing.Printing.PaperKind.Tabloid
            Case 4
                txt_yousi.Text = "Ledger 17 x 11 インチ"
                pap = System.Drawing.Printing.PaperKind.Ledger
            Case 5
                txt_yousi.Text = "Legal 8 1/2 x 14 インチ"
                pap = System.Drawing.Printing.PaperKind.Legal
            Case 6
                txt_yousi.Text = "Statement 5 1/2 x 8 1/2 インチ"
                pap = System.Drawing.Printing.PaperKind.Statement
            Case 7
                txt_yousi.Text = "Executive 7 1/4 x 10 1/2 インチ"
                pap = System.Drawing.Printing.PaperKind.Executive
            Case 8
                txt_yousi.Text = "A3"
                pap = System.Drawing.Printing.PaperKind.A3
            Case 9
                txt_yousi.Text = "A4"
                pap = System.Drawing.Printing.PaperKind.A4
            Case 10
                txt_yousi.Text = "A4 Small"
                pap = System.Drawing.Printing.PaperKind.A4Small
            Case 11
                txt_yousi.Text = "A5"
                pap = System.Drawing.Printing.PaperKind.A5
            Case 12
                txt_yousi.Text = "B4"
                pap = System.Drawing.Printing.PaperKind.B4
            Case 13
                txt_yousi.Text = "B5"
                pap = System.Drawing.Printing.PaperKind.B5
            Case 14
                txt_yousi.Text = "Folio 8 1/2 x 13 インチ"
                pap = System.Drawing.Printing.PaperKind.Folio
            Case 15
                txt_yousi.Text = "Quarto 215 x 275 mm"
                pap = System.Drawing.Printing.PaperKind.Quarto
            Case 16
                txt_yousi.Text = "10 x 14 インチ"
                pap = System.Drawing.Printing.PaperKind.Standard10x14
            Case 17
                txt_yousi.Text = "11 x 17 インチ"
                pap = System.Drawing.Printing.PaperKind.Standard11x17
            Case 18
                txt_yousi.Text = "Note 8 1/2 x 11 インチ"
                pap = System.Drawing.Printing.PaperKind.Note
            Case 19
                txt_yousi.Text = "Envelope #9 3 7/8 x 8 7/8"
                pap = System.Drawing.Printing.PaperKind.Number9Envelope
            Case 20
                txt_yousi.Text = "Envelope #10 4 1/8 x 9 1/2"
                pap = System.Drawing.Printing.PaperKind.Number10Envelope
            Case 21
                txt_yousi.Text = "Envelope #11 4 1/2 x 10 3/8"
                pap = System.Drawing.Printing.PaperKind.Number11Envelope
            Case 22
                txt_yousi.Text = "Envelope #12 4 x 11 1/276"
                pap = System.Drawing.Printing.PaperKind.Number12Envelope
            Case 23
                txt_yousi.Text = "Envelope #14 5 x 11 1/2"
                pap = System.Drawing.Printing.PaperKind.Number14Envelope
            Case 24
                txt_yousi.Text = "C size sheet"
                pap = System.Drawing.Printing.PaperKind.CSheet
            Case 25
                txt_yousi.Text = "D size sheet"
                pap = System.Drawing.Printing.PaperKind.DSheet
            Case 26
                txt_yousi.Text = "E size sheet"
                pap = System.Drawing.Printing.PaperKind.ESheet
            Case 27
                txt_yousi.Text = "Envelope DL 110 x 220 mm"
                pap = System.Drawing.Printing.PaperKind.DLEnvelope
            Case 28
                txt_yousi.Text = "Envelope C5 162 x 229 mm"
                pap = System.Drawing.Printing.PaperKind.C5Envelope
            Case 29
                txt_yousi.Text = "Envelope C3 324 x 458 mm"
                pap = System.Drawing.Printing.PaperKind.C3Envelope
            Case 30
                txt_yousi.Text = "Envelope C4 229 x 324 mm"
                pap = System.Drawing.Printing.PaperKind.C4Envelope
            Case 31
                txt_yousi.Text = "Envelope C6 114 x 162 mm"
                pap = System.Drawing.Printing.PaperKind.C6Envelope
            Case 32
                txt_yousi.Text = "Envelope C65 114 x 229 mm"
                pap = System.Drawing.Printing.PaperKind.C65Envelope
            Case 33
                txt_yousi.Text = "Envelope B4 250 x 353 mm"
                pap = System.Drawing.Printing.PaperKind.B4Envelope
            Case 34
                txt_yousi.Text = "Envelope B5 176 x 250 mm"
                pap = System.Drawing.Printing.PaperKind.B5Envelope
            Case 35
                txt_yousi.Text = "Envelope B6 176 x 125 mm"
                pap = System.Drawing.Printing.PaperKind.B6Envelope
            Case 36
                txt_yousi.Text = "Envelope 110 x 230 mm"
                pap = System.Drawing.Printing.PaperKind.ItalyEnvelope
            Case 37
                txt_yousi.Text = "Envelope Monarch 3.875 x 7.5 インチ"
                pap = System.Drawing.Printing.PaperKind.MonarchEnvelope
            Case 38
                txt_yousi.Text = "6 3/4 Envelope 3 5/8 x 6 1/2 インチ"
                pap = System.Drawing.Printing.PaperKind.PersonalEnvelope
            Case 39
                txt_yousi.Text = "US Std Fanfold 14 7/8 x 11 インチ"
                pap = System.Drawing.Printing.PaperKind.USStandardFanfold
            Case 40
                txt_yousi.Text = "German Std Fanfold 8 1/2 x 12 インチ"
                pap = System.Drawing.Printing.PaperKind.GermanStandardFanfold
            Case 41
                txt_yousi.Text = "German Legal Fanfold 8 1/2 x 13 インチ"
                pap = System.Drawing.Printing.PaperKind.GermanLegalFanfold
            Case 256
                txt_yousi.Text = "ユーザ定義用紙サイズ"
                pap = System.Drawing.Printing.PaperKind.Custom
        End Select

        ii_yousimuki1 = is_motoyousimuki
        Select Case ii_yousimuki1
            Case 1
                txt_yousi.Text = txt_yousi.Text & "-横"
            Case 2
                txt_yousi.Text = txt_yousi.Text & "-縦"
        End Select
    End Sub

    ''' <summary>
    ''' Turns preview on, applies the zoom capped at 32000 (for example, 50000 becomes 32000), and
    ''' sets rulers from ai_rulers, where 0 means no and 1 means yes. It always returns True.
    ''' </summary>
    Private Function setpreview(ByVal ai_zoom As Decimal, ByVal ai_rulers As Integer) As Boolean

        'プレビュー表示にする。単にPrintコマンドを使用すると表示速度が
        'プレビュー表示のほうが速いため
        'プレビュー表示にしてからPrintコマンドを使う。
        'この場合はデータが大量でも速度はテキスト表示と変わらない
        'プレビュー表示にする
        dw_1.Modify("datawindow.Print.Preview = Yes")
        Dim bl_str As String = dw_1.Describe("datawindow.Print.Preview = Yes")

        ' 倍率
        If ai_zoom > 32000 Then ai_zoom = 32000  ' コード制限
        dw_1.Modify("datawindow.Print.Preview.Zoom = " & ai_zoom.ToString)

        'ルーラーの設定
        Dim str_rulers As String
        Select Case ai_rulers
            Case 0
                str_rulers = "no"
            Case 1
                str_rulers = "yes"
        End Select
        dw_1.Modify("datawindow.Print.Preview.Rulers = " & str_rulers)

        Return True

    End Function

    ''' <summary>
    ''' Writes dw_1's edits to the database with UpdateData(True, False) and commits SQLCA. The
    ''' update status is reset only after a successful commit, so rows stay marked as changed when
    ''' saving fails. Any failure shows a message, rolls back and returns False. The method is
    ''' Overridable, so a derived form can replace the save.
    ''' </summary>
    Friend Overridable Function ue_update() As Boolean

        ' 納品書発行フラグの更新

        Try
            ' データウィンドウの編集内容を仮想テーブルに反映させます
            dw_1.UpdateData(True, False)
            ' Errors from UpdateData reach the outer handlers, while errors from Commit or
            ' ResetUpdateStatus are caught by the inner ones; both paths report and roll back in
            ' the same way.
            Try
                ' データベースへの保存実行
                SQLCA.Commit()

                ' 仮想テーブルの編集内容リセット
                dw_1.ResetUpdateStatus()
            Catch db As Sybase.DataWindow.DbErrorException
                MessageBox.Show(db.SqlErrorText & _
                        vbCrLf & "納品書発行フラグの更新に失敗しました。", _
                        "データベース エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                SQLCA.Rollback()
                Return False
            Catch ex As Exception
                MessageBox.Show(ex.ToString & _
                        vbCrLf & "納品書発行フラグの更新に失敗しました。", _
                        "予期しない例外", MessageBoxButtons.OK, MessageBoxIcon.Error)
                SQLCA.Rollback()
                Return False
            End Try
        Catch db As Sybase.DataWindow.DbErrorException
            MessageBox.Show(db.SqlErrorText & _
                    vbCrLf & "納品書発行フラグの更新に失敗しました。", _
                    "データベース エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            SQLCA.Rollback()
            Return False
        Catch ex As Exception
            MessageBox.Show(ex.ToString & _
                    vbCrLf & "納品書発行フラグの更新に失敗しました。", _
                    "予期しない例外", MessageBoxButtons.OK, MessageBoxIcon.Error)
            SQLCA.Rollback()
            Return False
        End Try

        Return True
    End Function

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub cb_top_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_top.Click

        '先頭へ
        Try
            ' The numeric argument is passed to dw_1.Scroll as it stands, and any exception is
            ' discarded, so the button does nothing when scrolling fails.
            dw_1.Scroll(1324)
        Catch ex As Exception
        End Try

    End Sub

    Private Sub cb_front_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_front.Click
        '前へ
        Try
            ' Same pattern as cb_top: exceptions from Scroll are ignored.
            dw_1.Scroll(1319)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub cb_next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_next.Click
        '次へ
        Try
            dw_1.Scroll(1318)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub cb_last_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_last.Click
        'ラスト
        Try
            ' Same pattern as the other paging buttons; a failed scroll is silently ignored.
            dw_1.Scroll(1326)
        Catch ex As Exception

        End Try

    End Sub
End Class
