''' <summary>
''' Deletes sales records, payment records or both for a date range in one transaction, then stores
''' the range's end date as the control date under key "dd". Load reads that date back to propose
''' the next range in dw_1. Button1_Click checks the dates and flags, runs one stored procedure per
''' selected flag, updates the control date, and commits only if every step succeeded. Any failure
''' rolls back all work done on the transaction so far.
''' </summary>
Public Class w_batch_data_delete

    Private Sub w_batch_data_delete_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ''初期値の表示
        ''売上処理の管理マスタの読込み dd:データ削除欄
        Dim dt_s As Date
        Dim dt_e As Date
        Dim dt_t As Date
        dt_t = calcCommon.f_getctrldt("dd")
        ' A stored date of 1900/01/01 is treated as no previous run: the start keeps that value
        ' and the end is two years before today, so everything older than two years is proposed.
        If dt_t = Date.Parse("1900/01/01") Then
            'データがない場合は、当日の２年前までを抽出する
            dt_s = dt_t
            dt_e = Date.Today.AddYears(-2)
        Else
            'データがある場合は、前回処理日から１年間を抽出する
            dt_s = dt_t.AddDays(1)
            ' After a previous run that ended on day D, the proposed range is D+1 through D plus
            ' one year, so consecutive runs neither overlap nor leave a gap.
            dt_e = dt_t.AddYears(1)
        End If

        dw_1.SetProperty("dt_s.initial", dt_s.Date.ToString)
        dw_1.SetProperty("dt_e.initial", dt_e.Date.ToString)
        dw_1.InsertRow(0)
        dw_1.Select()

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        '入力チェック
        If dw_1.AcceptText = False Then
            Exit Sub
        End If


        Dim dt_start As Date            '開始日付
        Dim dt_end As Date              '終了日付
        Try
            ' A failed read of row 1's date is reported as an out-of-range date, and focus is
            ' returned to the offending column.
            dt_start = dw_1.GetItemDateTime(1, "dt_s")
        Catch ex As Exception
            MessageBox.Show("日付が範囲外です。日付を確認してください。", "")
            dw_1.SetColumn("dt_s")
            dw_1.Select()
            Return
        End Try
        Try
            dt_end = dw_1.GetItemDateTime(1, "dt_e")
        Catch ex As Exception
            MessageBox.Show("日付が範囲外です。日付を確認してください。", "")
            dw_1.SetColumn("dt_e")
            dw_1.Select()
            Return
        End Try

        ' Equal start and end dates pass, which allows a one-day range.
        If dt_start > dt_end Then
            MessageBox.Show("日付の指定に誤りがあります。日付を確認してください。", "")
            dw_1.SetColumn("dt_s")
            dw_1.Select()
            Return
        End If


        ProgressBar1.Value = 0

        '売上、入金のフラグ取得
        Dim strUr_flg As String ' 売上データ
        Dim strNy_flg As String ' 入金データ        
        strUr_flg = dw_1.GetItemString(1, "uriage_flg")
        strNy_flg = dw_1.GetItemString(1, "nyukin_flg")

        '２つのフラグのＯＮ／ＯＦＦで処理を行う
        'OFF = 0 ON = 1
        If strUr_flg = "0" And strNy_flg = "0" Then
            MessageBox.Show("処理が選択されていません。")
            dw_1.SetColumn("uriage_flg")
            dw_1.Select()
            Exit Sub
        End If

        ' The flags are "0" or "1", so the sum is 1 or 2. A single job advances the bar by 120,
        ' and two jobs advance it by 60 each, so a full run adds 120 either way.
        Select Case Convert.ToInt16(strUr_flg) + Convert.ToInt16(strNy_flg)
            Case 1
                'システム全体を１２０としたときの割合
                ProgressBar1.Step = 120
            Case 2
                'システム全体を１２０としたときの割合
                ProgressBar1.Step = 60
        End Select

        'コマンド設定

        Dim cmd_tran As New OleDb.OleDbCommand
        ' Both deletions and the control-date update share this command and its transaction, which
        ' lets them commit or roll back together.
        cmd_tran.Connection = theConnection
        'トランザクション開始
        cmd_tran.Transaction = cmd_tran.Connection.BeginTransaction()


        '********************************
        '** 売り上げデータの削除処理
        '********************************

        If strUr_flg = "1" Then

            Label2.Text = "売上データ削除...処理中"

            'プロシージャの呼び出し

            cmd_tran.CommandType = CommandType.StoredProcedure
            cmd_tran.CommandText = "butch_del_uriage"
            ' The command is reused, so the previous call's parameters must be removed before
            ' adding these.
            cmd_tran.Parameters.Clear()

            cmd_tran.Parameters.Add("@comp", gs_companycd)
            cmd_tran.Parameters.Add("@start_dt", dt_start)  '開始
            cmd_tran.Parameters.Add("@end_dt", dt_end)      '終了

            Try
                cmd_tran.ExecuteNonQuery()
            Catch ex As Exception
                Label2.Text = "売上データ削除...処理が中断されました。"
                cmd_tran.Transaction.Rollback() 'エラーのときはロールバック
                MessageBox.Show("売上データの削除に失敗しました。" + Chr(13) + Chr(10) + ex.Message, "売上")
                Exit Sub
            End Try
            ProgressBar1.PerformStep()
            Label2.Text = "売上データ削除...完了"
        End If
        '********************************
        '** 入金データの削除処理
        '********************************

        If strNy_flg = "1" Then

            Label2.Text = "入金データ削除...処理中"

            'プロシージャの呼び出し

            cmd_tran.CommandType = CommandType.StoredProcedure
            cmd_tran.CommandText = "butch_del_nyukin"
            cmd_tran.Parameters.Clear()

            cmd_tran.Parameters.Add("@comp", gs_companycd)
            cmd_tran.Parameters.Add("@start_dt", dt_start) '開始
            cmd_tran.Parameters.Add("@end_dt", dt_end) '終了

            Try
                cmd_tran.ExecuteNonQuery()
            Catch ex As Exception
                Label2.Text = "入金データ削除...処理が中断されました。"
                ' Rolling back here also undoes a sales deletion that already ran in this
                ' transaction.
                cmd_tran.Transaction.Rollback() 'エラーのときはロールバック
                MessageBox.Show("入金データの削除に失敗しました。" + Chr(13) + Chr(10) + ex.Message, "入金")
                Exit Sub
            End Try
            ProgressBar1.PerformStep()
            Label2.Text = "入金データ削除...完了"
        End If

        '********************************
        '** 管理マスタの更新処理
        '********************************
        If bmf_CtrldtUpd(cmd_tran, "dd", dt_end) = False Then
            ' A failed control-date update also discards the deletions, so the stored date never
            ' moves past data that still exists.
            cmd_tran.Transaction.Rollback()
            Exit Sub
        End If

        'トランザクション確定
        cmd_tran.Transaction.Commit()

        MessageBox.Show("処理が終了しました。")
        Button2.Select()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub dw_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dw_1.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter on the last input column moves focus to Button1 instead of wrapping to the
            ' next field.
            If dw_1.GetColumnName = "nyukin_flg" Then
                Button1.Select()
                Exit Sub
            End If

            ' On every other column, Enter acts as Tab. Setting Handled stops the default Enter
            ' handling.
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub
End Class
