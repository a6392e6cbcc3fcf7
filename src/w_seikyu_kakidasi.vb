' Exports confirmed billing (請求) rows and provisional billing (仮計上請求) rows for one month to CSV
' files in a folder the user chooses. On load the form sets up a single entry row with today's
' date. Button1 checks the flags, month, closing-code range and folder, then calls exporttab once
' for each selected kind. exporttab fills the shared ds field through GetDb and writes a header
' line plus one line per row using file number 1.
Option Strict Off
Public Class w_seikyu_kakidasi
    Dim ds As DataSet = New DataSet()
    Dim filepath As String

    Public Sub New()
        InitializeComponent()
        ' The button handler is attached here rather than through Handles, so it is active from
        ' construction onward.
        AddHandler dw_1.ButtonClicked, AddressOf dw_1_ButtonClicked
    End Sub

    Private Sub w_seikyu_kakidasi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '子供のリトリーブ
        f_child_retrieve(dw_1, "simecd_s", "1")
        f_child_retrieve(dw_1, "simecd_e", "1")
        ' Every later GetItem call reads row 1, so this must be the only row in dw_1.
        Dim row As Integer = dw_1.InsertRow(0)
        dw_1.SetItemDateTime(row, "seikyu_dt", DateTime.Now)
        dw_1.Select()
        dw_1.SetColumn("seikyu_dt")
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim acp As Boolean = dw_1.AcceptText()
        If acp = False Then Exit Sub

        Dim seikyudate As DateTime '処理年月取得
        Dim seikyudate10 As DateTime '処理年月取得
        Dim simecd_e As String
        Dim simecd_s As String

        Dim tmpstr As String
        Dim sql As String

        Dim seikyu_flg As String  '請求データ出力フラグ
        seikyu_flg = dw_1.GetItemString(1, "seikyu_flg")
        Dim kari_seikyu_flg As String  '仮請求データ出力フラグ
        kari_seikyu_flg = dw_1.GetItemString(1, "kari_seikyu_flg")


        'チェック
        If seikyu_flg = "0" And kari_seikyu_flg = "0" Then
            MessageBox.Show("対象データを選択してください。")
            dw_1.SetColumn("seikyu_flg")
            dw_1.Select()
            Exit Sub
        End If

        '処理年月取得
        Try
            ' .Date drops the time of day. Any exception here or inside calcsime is reported as an
            ' out-of-range month.
            seikyudate = dw_1.GetItemDateTime(1, "seikyu_dt").Date
            calcsime(seikyudate, seikyudate, seikyudate10) '計上年月計算
        Catch ex As Exception
            MessageBox.Show("対象年月が範囲外です。" + vbCrLf + "対象年月を確認してください。", "")
            dw_1.SetColumn("seikyu_dt")
            dw_1.Select()
            Exit Sub
        End Try

        If seikyu_flg = "1" Then
            '請求データ出力 締日指定
            Try
                ' The closing codes are only required when confirmed billing is chosen, since only
                ' that query filters on them.
                simecd_s = dw_1.GetItemString(1, "simecd_s")
            Catch ex As Exception
                MessageBox.Show("締日を選択してください。", "")
                dw_1.SetColumn("simecd_s")
                dw_1.Select()
                Exit Sub
            End Try
            Try
                simecd_e = dw_1.GetItemString(1, "simecd_e")
            Catch ex As Exception
                MessageBox.Show("締日を選択してください。", "")
                dw_1.SetColumn("simecd_e")
                dw_1.Select()
                Exit Sub
            End Try
        End If

        Try
            ' A read failure is treated like an empty path, so both cases get the same prompt.
            filepath = dw_1.GetItemString(1, "save_path")
        Catch ex As Exception
            filepath = ""
        End Try
        If filepath = "" Then
            MessageBox.Show("保存先を指定してください。")
            dw_1.SetColumn("save_path")
            dw_1.Select()
            Exit Sub
        End If


        ProgressBar1.Value = 0
        '請求種別によって進行状況バーの調整
        Dim exitflg As String
        ' The step is set so that the bar always advances by 120 in total. For example, with both
        ' flags at "1" the sum is 2, the step is 60, and two PerformStep calls add up to 120.
        Select Case (Convert.ToInt16(seikyu_flg) + Convert.ToInt16(kari_seikyu_flg))
            Case 1 '片方
                ProgressBar1.Step = 120
            Case 2 '両方
                ProgressBar1.Step = 60
        End Select

        exitflg = "0"
        tmpstr = "0"

        If seikyu_flg = "1" Then
            '-------------------------------------
            '請求データ出力
            '-------------------------------------

            Label2.Text = "請求データ出力...処理中"

            Try

                Dim filename As String
                filename = filepath + "\請求.CSV"

                ' The query turns 処理年月 into the first day of its month, so any date in that month
                ' matches the first-of-month seikyudate string. It also keeps closing codes
                ' between the start and end codes, both ends included, and only rows with 確定ＦＬＧ =
                ' '1'. Doubling single quotes keeps each value inside its SQL literal.
                sql = "SELECT * FROM 請求 WHERE 自社CD = '" + Replace(gs_companycd, "'", "''") + "' and " _
                        + "cast( cast(year(処理年月) as varchar(4)) + '/' + cast(month(処理年月) as varchar(2)) + '/01' as datetime) = '" + seikyudate.Date.ToString + "' and " _
                        + "締日CD between '" + Replace(simecd_s, "'", "''") + "' and '" + Replace(simecd_e, "'", "''") + "' and " _
                        + "確定ＦＬＧ = '1'"

                ' A False result means no rows were found and no file was written. It does not
                ' stop the provisional export.
                If exporttab(filename, sql, "請求") = False Then
                    exitflg = "1"
                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message())
                Label2.Text = "請求データ出力...失敗"
                ' Exiting here also skips the provisional export and the final completion message.
                Exit Sub
            End Try
            ProgressBar1.PerformStep()
            Label2.Text = "請求データ出力...完了"
            If exitflg = "1" Then
                MessageBox.Show("該当する請求データがありません。")
            End If
        End If
        If kari_seikyu_flg = "1" Then
            '-------------------------------------
            '仮計上請求データ出力
            '-------------------------------------
            Label2.Text = "仮計上請求データ出力...処理中"
            Try

                Dim filename2 As String
                filename2 = filepath + "\仮計上請求.CSV"

                ' Unlike the confirmed query, this one compares 処理年月 for exact equality with
                ' seikyudate10.
                sql = "SELECT * FROM 仮計上請求 WHERE 自社CD = '" + Replace(gs_companycd, "'", "''") + "' and " _
                      + "処理年月 = '" + seikyudate10.Date.ToString + "'"

                If exporttab(filename2, sql, "仮計上請求") = False Then
                    tmpstr = "1"
                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message())
                Label2.Text = "仮計上請求データ出力...失敗"
                Exit Sub
            End Try
            ProgressBar1.PerformStep()
            Label2.Text = "仮計上請求データ出力...完了"
            If tmpstr = "1" Then
                MessageBox.Show("該当する仮計上請求データがありません。")
            End If
        End If
        MessageBox.Show("処理が終了しました。")

        Button2.Select()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enter acts like Tab to move through the fields. On save_path it moves focus to Button1
    ''' instead.
    ''' </summary>
    Private Sub dw_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dw_1.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            If dw_1.GetColumnName = "save_path" Then
                Button1.Select()
                Exit Sub
            End If
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If

    End Sub

    Private Sub dw_1_itemfocuschanged(ByVal sender As Object, ByVal e As Sybase.DataWindow.ItemFocusChangedEventArgs) Handles dw_1.ItemFocusChanged
        ' Selects the whole content of a non-empty field so that typing replaces it.
        If (dw_1.CurrentEdit.Empty <> True) Then
            dw_1.CurrentEdit.SelectText(0, -1)
        End If
    End Sub
    ''' <summary>
    ''' Returns False when the query yields no rows. Otherwise it writes the CSV and returns True.
    ''' </summary>
    Private Function exporttab(ByVal filename As String, ByVal sql As String, ByVal tblname As String) As Boolean

        Dim dbcommon As GetDb = New GetDb()
        Dim intcnt As Long
        ' Overwrites the form-level ds, so after both exports it holds only the last table.
        ds = dbcommon.GetDataSet(sql, tblname)
        intcnt = ds.Tables(0).Rows.Count
        If intcnt < 1 Then
            Return False
        End If

        'ファイルを開く
        FileOpen(1, filename, OpenMode.Output)
        'ファイルに書き込む

        Dim dc As DataColumn
        Dim r As DataRow
        Dim wrt As String
        wrt = ""

        '列名書き込み
        For Each dc In ds.Tables(0).Columns
            ' Every field is followed by a comma, including the last one, so each line ends with a
            ' comma.
            wrt = wrt + csvfield(dc.ColumnName.ToString)
            wrt = wrt + ","
        Next
        PrintLine(1, wrt)
        'レコードを書き込む
        For Each r In ds.Tables(0).Rows
            wrt = ""
            For Each dc In ds.Tables(0).Columns
                ' A DBNull value turns into an empty string through ToString.
                wrt = wrt + csvfield(r(dc.ColumnName).ToString)
                wrt = wrt + ","
            Next
            PrintLine(1, wrt)
        Next
        '閉じる
        FileClose(1)

        Return True
    End Function

    Private Sub dw_1_ButtonClicked(ByVal sender As Object, ByVal e As Sybase.DataWindow.ButtonClickedEventArgs)
        '保存先フォルダの選択
        If fbd.ShowDialog() = DialogResult.OK Then
            ' Writes the chosen folder into row 1. Button1 reads it back from there as filepath.
            dw_1.SetItemString(1, "save_path", fbd.SelectedPath)
        End If
    End Sub

End Class
