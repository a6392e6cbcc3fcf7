''' <summary>
''' Exports 売上 and 入金 header and detail tables to CSV files in a chosen folder, filtered by company
''' code and date range. Load seeds the single row of dw_1 that every other handler reads as row 1.
''' Button1_Click first validates the flags, the date ranges and save_path, then calls exporttab for
''' each header table and, only when the header had rows, for its detail table, advancing
''' ProgressBar1 as it goes. exporttab runs the query through GetDb, keeps the result in the shared
''' ds field, and writes one header line plus one line per row.
''' </summary>
Public Class w_uri_nyu_kakidasi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the DataSet from the most recent exporttab query; each call replaces it, so only the
    ''' last table's rows are kept.
    ''' </summary>
    Private ds As New DataSet
    ''' <summary>
    ''' Folder read from save_path on each Button1 click; the CSV file names are appended to it with
    ''' a backslash.
    ''' </summary>
    Private filepath As String

    Private Sub w_uri_nyu_kakidasi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim RowNumber As Integer
        ' Load creates the one row that all later GetItem calls read as row 1, and sets all four
        ' date bounds to now; the queries later use only the .Date part.
        RowNumber = dw_1.InsertRow(0)
        dw_1.SetItemDateTime(RowNumber, "uriage_dts", Date.Now)
        dw_1.SetItemDateTime(RowNumber, "uriage_dte", Date.Now)
        dw_1.SetItemDateTime(RowNumber, "nyukin_dts", Date.Now)
        dw_1.SetItemDateTime(RowNumber, "nyukin_dte", Date.Now)

        dw_1.Select()
        dw_1.SetColumn(1)   '仮に１列目からスタートに
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim nyukin_dte As Date
        Dim nyukin_dts As Date
        Dim uriage_dte As Date
        Dim uriage_dts As Date
        Dim nflag As String
        Dim uflag As String
        Dim sql As String
        Dim out_u As String
        Dim out_n As String
        Dim targetflg As String


        ' If the pending edit cannot be committed to the row, the click does nothing, so the
        ' values read below are never stale.
        If Not dw_1.AcceptText() Then Exit Sub

        '入力項目のチェック
        '売上
        If dw_1.GetItemString(1, "uriage_flg") = "1" Then
            Try
                ' GetItemDateTime can throw on a value it cannot convert; the catch reports it and
                ' puts the cursor back on that column.
                uriage_dts = dw_1.GetItemDateTime(1, "uriage_dts")
            Catch exc As Exception
                MessageBox.Show("売上の対象日付が範囲外です。" & vbCrLf & "日付を確認してください。", "売上")
                dw_1.SetColumn("uriage_dts")
                dw_1.Select()
                Exit Sub
            End Try
            Try
                uriage_dte = dw_1.GetItemDateTime(1, "uriage_dte")
            Catch exc As Exception
                MessageBox.Show("売上の対象日付が範囲外です。日付を確認してください。", "売上")
                dw_1.SetColumn("uriage_dte")
                dw_1.Select()
                Exit Sub
            End Try

            ' A start date after the end date is rejected; equal dates are allowed and select a
            ' single day, since BETWEEN includes both ends.
            If uriage_dts > uriage_dte Then
                MessageBox.Show("売上の対象日付の指定に誤りがあります。" & vbCrLf & "日付を確認してください。", "売上")
                dw_1.SetColumn("uriage_dts")
                dw_1.Select()
                Exit Sub
            End If

        End If
        '入金
        If dw_1.GetItemString(1, "nyukin_flg") = "1" Then
            Try
                nyukin_dts = dw_1.GetItemDateTime(1, "nyukin_dts")
            Catch exc As Exception
                MessageBox.Show("入金の対象日付が範囲外です。" & vbCrLf & "日付を確認してください。", "入金")
                dw_1.SetColumn("nyukin_dts")
                dw_1.Select()
                Exit Sub
            End Try
            Try
                nyukin_dte = dw_1.GetItemDateTime(1, "nyukin_dte")
            Catch exc As Exception
                MessageBox.Show("入金の対象日付が範囲外です。日付を確認してください。", "入金")
                dw_1.SetColumn("nyukin_dte")
                dw_1.Select()
                Exit Sub
            End Try

            If nyukin_dts > nyukin_dte Then
                MessageBox.Show("入金の対象日付の指定に誤りがあります。" & vbCrLf & "日付を確認してください。", "入金")
                dw_1.SetColumn("nyukin_dts")
                dw_1.Select()
                Exit Sub
            End If

        End If

        uflag = dw_1.GetItemString(1, "uriage_flg")
        nflag = dw_1.GetItemString(1, "nyukin_flg")

        '売上／入金が両方チェックされていないときチェック
        If uflag = "0" And nflag = "0" Then
            MessageBox.Show("対象データを選択してください。")
            dw_1.SetColumn("uriage_flg")
            dw_1.Select()
            Exit Sub
        End If

        '保存先のチェック
        Try
            ' Any failure reading save_path is treated as an empty path and rejected below.
            filepath = dw_1.GetItemString(1, "save_path")
        Catch exc As Exception
            filepath = ""
        End Try
        If filepath = "" Then
            MessageBox.Show("保存先を指定してください。")
            dw_1.SetColumn("save_path")
            dw_1.Select()
            Exit Sub
        End If
        targetflg = dw_1.GetItemString(1, "taisyo_flg")

        '処理開始
        ProgressBar1.Value = 0
        ' The flags are "0" or "1", and the earlier check excludes a sum of 0. Each selected
        ' section always performs exactly two steps, so one section gives 2 × 60 = 120 and both
        ' give 4 × 30 = 120, the same total.
        Select Case Convert.ToInt16(uflag) + Convert.ToInt16(nflag)
            Case 1
                ProgressBar1.Step = 60
            Case 2
                ProgressBar1.Step = 30
        End Select

        ' out_u and out_n become "1" when the header query returned no rows; the detail export is
        ' then skipped.
        out_u = "0"
        out_n = "0"

        '売上選択されている時
        If uflag = "1" Then
            Label2.Text = "売上Hデータ出力...処理中"
            '売上H
            Try
                Dim filename As String = filepath & "\売上H.CSV"
                ' taisyo_flg "1" filters headers on 取引日付, and any other value filters on 回収予定日.
                ' The 売上D query below makes the same choice, so the details match the exported
                ' headers.
                If targetflg = "1" Then

                    ' Single quotes in gs_companycd are doubled so they stay inside the SQL
                    ' literal. The dates are written with Date.ToString in the current culture's
                    ' format.
                    sql = "SELECT * FROM 売上H WHERE 自社CD = '" & Replace(gs_companycd, "'", "''") & _
                    "' and " & _
                    "取引日付 between '" & uriage_dts.Date.ToString & _
                    "' and '" & uriage_dte.Date.ToString & "'"

                Else
                    sql = "SELECT * FROM 売上H WHERE 自社CD = '" & Replace(gs_companycd, "'", "''") & _
                    "' and " & _
                    "回収予定日 between '" & uriage_dts.Date.ToString & _
                    "' and '" & uriage_dte.Date.ToString & "'"
                End If
                ' exporttab returns False only when the query found no rows; no file is then
                ' written, and any older 売上H.CSV stays in the folder.
                If exporttab(filename, sql, "売上H") = False Then
                    out_u = "1"
                End If
            Catch exc As Exception
                ' An exception ends the whole click, so 入金 is not attempted after a 売上 failure.
                MessageBox.Show(exc.Message)
                Label2.Text = "売上Hデータ出力...失敗"
                Exit Sub
            End Try

            If out_u = "0" Then
                ProgressBar1.PerformStep()
                Label2.Text = "売上Hデータ出力...完了"
            '売上D
                Label2.Text = "売上Dデータ出力...処理中"
                Try
                    Dim filename As String = filepath & "\売上D.CSV"
                    ' Detail rows are joined to 売上H on 自社CD, 伝票№ and 伝票登録日, so only details whose
                    ' header falls in the date range are exported.
                    If targetflg = "1" Then
                        ' Only the 売上D columns, as in the 回収予定日 case.
                        sql = "SELECT 売上D.* FROM 売上D, 売上H WHERE " & _
                        "売上H.自社CD = 売上D.自社CD and " & _
                        "売上H.[伝票№] = 売上D.[伝票№] and " & _
                        "売上H.伝票登録日 = 売上D.伝票登録日 and " & _
                        "売上H.自社CD = '" & Replace(gs_companycd, "'", "''") & "' and " & _
                        "売上H.取引日付 between '" & uriage_dts.Date.ToString & _
                        "' and '" & uriage_dte.Date.ToString & "'"
                    Else
                        ' Only 売上D columns are listed.
                        sql = "SELECT 売上D.自社CD, 売上D.[伝票№], 売上D.伝票登録日, " & _
                        "売上D.[行№], 売上D.[ソート№], 売上D.取引区分CD, 売上D.商品CD, " & _
                        "売上D.[バラ・ケース区分], 売上D.課税区分, 売上D.単位CD, 売上D.入数, " & _
                        "売上D.数量, 売上D.単価, 売上D.金額, 売上D.小売単価, 売上D.仕入単価, " & _
                        "売上D.税抜単価, 売上D.税率, 売上D.総数, 売上D.集計数量, 売上D.集計金額, " & _
                        "売上D.内税分消費税, 売上D.製造粗利, 売上D.販売粗利, 売上D.粗利金額, " & _
                        "売上D.登録日, 売上D.更新日 " & _
                        "FROM 売上D, 売上H WHERE " & _
                        "売上H.自社CD = 売上D.自社CD and " & _
                        "売上H.[伝票№] = 売上D.[伝票№] and " & _
                        "売上H.伝票登録日 = 売上D.伝票登録日 and " & _
                        "売上H.自社CD = '" & Replace(gs_companycd, "'", "''") & "' and " & _
                        "売上H.回収予定日 between '" & uriage_dts.Date.ToString & _
                        "' and '" & uriage_dte.Date.ToString & "'"
                    End If
                    ' An empty 売上D writes no file, so an older 売上D.CSV is removed; it is still
                    ' reported as done.
                    If exporttab(filename, sql, "売上D") = False Then
                        System.IO.File.Delete(filename)
                    End If
                Catch exc As Exception
                    MessageBox.Show(exc.Message)
                    Label2.Text = "売上Dデータ出力...失敗"
                    Exit Sub
                End Try
                ProgressBar1.PerformStep()
                Label2.Text = "売上Dデータ出力...完了"
            Else
                ' With no header rows, both of this section's steps are still performed, so the
                ' progress total matches the case with data.
                MessageBox.Show("該当する売上データがありません。")
                ProgressBar1.PerformStep()
                ProgressBar1.PerformStep()
                Label2.Text = "売上データ出力...完了"
            End If

        End If

        '入金選択されている時
        If nflag = "1" Then
            Label2.Text = "入金Hデータ出力...処理中"
            '入金H
            Try
                Dim filename As String = filepath & "\入金H.CSV"

                ' 入金 always filters on 取引日付; taisyo_flg is not consulted for this section.
                sql = "SELECT * FROM 入金H WHERE 自社CD = '" & Replace(gs_companycd, "'", "''") & _
                "' and " & _
                "取引日付 between '" & nyukin_dts.Date.ToString & _
                "' and '" & nyukin_dte.Date.ToString & "'"
                If exporttab(filename, sql, "入金H") = False Then
                    out_n = "1"
                End If
            Catch exc As Exception
                MessageBox.Show(exc.Message)
                Label2.Text = "入金Hデータ出力...失敗"
                Exit Sub
            End Try

            If out_n = "0" Then
                ProgressBar1.PerformStep()
                Label2.Text = "入金Hデータ出力...完了"
            '入金D
                Label2.Text = "入金Dデータ出力...処理中"
                Try
                    Dim filename As String = filepath & "\入金D.CSV"
                    sql = "SELECT 入金D.自社CD, 入金D.[伝票№], 入金D.伝票登録日, " & _
                    "入金D.[行№], 入金D.[ソート№], 入金D.取引区分CD, " & _
                    "入金D.金額, 入金D.手形期日, 入金D.[手形№], 入金D.登録日, 入金D.更新日 " & _
                    "FROM 入金D, 入金H WHERE " & _
                     "入金H.自社CD = 入金D.自社CD and " & _
                    "入金H.[伝票№] = 入金D.[伝票№] and " & _
                    "入金H.伝票登録日 = 入金D.伝票登録日 and " & _
                    "入金H.自社CD = '" & Replace(gs_companycd, "'", "''") & "' and " & _
                    "入金H.取引日付 between '" & nyukin_dts.Date.ToString & _
                    "' and '" & nyukin_dte.Date.ToString & "'"

                    ' The return value is discarded here. An empty 入金D writes no file, leaves any
                    ' older 入金D.CSV in place, and the section is still reported as 完了.
                    Call exporttab(filename, sql, "入金D")

                Catch exc As Exception
                    MessageBox.Show(exc.Message)
                    Label2.Text = "入金Dデータ出力...失敗"
                    Exit Sub
                End Try
                ProgressBar1.PerformStep()
                Label2.Text = "入金Dデータ出力...完了"
            Else
                MessageBox.Show("該当する入金データがありません。")
                ProgressBar1.PerformStep()
                ProgressBar1.PerformStep()
                Label2.Text = "入金データ出力...完了"
            End If
        End If
        MessageBox.Show("処理が終了しました。")
        Button2.Select()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Me.Close()
    End Sub

    Private Sub dw_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dw_1.KeyDown
        '----------------------------------
        'Enter キーで項目の移動
        'KeyPrevieでの取得はコントロールごとなので注意
        '----------------------------------

        If e.KeyCode = Keys.Enter Then
            ' Enter on save_path moves focus to Button1. On any other column, Enter is turned into
            ' a Tab and marked handled, so the DataWindow does not act on the Enter itself.
            If dw_1.GetColumnName = "save_path" Then
                Button1.Select()
            Else
                SendKeys.Send("{TAB}")
                e.Handled = True
                Exit Sub
            End If
        End If

    End Sub

    Private Sub dw_1_itemfocuschanged(ByVal sender As Object, ByVal e As Sybase.DataWindow.ItemFocusChangedEventArgs) Handles dw_1.ItemFocusChanged
        'フォーカスが移ったとき、フィールドの中の文字を全選択する
        If dw_1.CurrentEdit.Empty = False Then
            dw_1.CurrentEdit.SelectText(0, -1)
        End If
    End Sub


    ''' <summary>
    ''' Runs sql through GetDb into ds and writes the first table to filename. It returns False
    ''' without creating or touching the file when there are no rows, and True after writing.
    ''' </summary>
    Private Function exporttab(ByVal filename As String, ByVal sql As String, ByVal tblname As String) As Boolean

        Dim gettxt As GetDb
        Dim rowcnt As Long
        Dim row As DataRow
        Dim col As DataColumn
        Dim result As String

        gettxt = New GetDb
        ds = gettxt.GetDataSet(sql, tblname)
        rowcnt = ds.Tables(0).Rows.Count
        If rowcnt < 1 Then
            Return False
        End If
        ' OpenMode.Output creates the file or overwrites an existing one. File number 1 is closed
        ' again before the function returns normally.
        FileOpen(1, filename, OpenMode.Output)

        result = ""
        '見出し行
        For Each col In ds.Tables(0).Columns
            ' Each column name is followed by a comma, so the heading line ends with a trailing
            ' comma; data lines use the same layout, keeping the column counts aligned.
            result &= col.ColumnName.ToString
            result &= ","
        Next
        PrintLine(1, result)

        For Each row In ds.Tables(0).Rows

            result = ""
            For Each col In ds.Tables(0).Columns
                ' ToString turns DBNull into an empty string. Values pass through csvfield, while
                ' the heading names above are written as they are.
                result &= csvfield(row.Item(col.ColumnName).ToString)
                result &= ","
            Next

            PrintLine(1, result)


        Next
        FileClose(1)
        Return True

    End Function
    Private Sub dw_1_ButtonClicked(ByVal sender As Object, ByVal e As Sybase.DataWindow.ButtonClickedEventArgs)
        '保存先フォルダの選択
        If fbd.ShowDialog() = DialogResult.OK Then
            ' The folder chosen in fbd replaces save_path; on cancel the field keeps its previous
            ' value.
            dw_1.SetItemString(1, "save_path", fbd.SelectedPath)
        End If
    End Sub

End Class
