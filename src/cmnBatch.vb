' Batch date guards built on the m_ctrl2 processing-date table, keyed by company code and control
' code. Each check takes an OleDbCommand supplied by the caller, overwrites its CommandText, reads
' ctrl_dt and compares it with the target date. A problem is reported in a message box, and False
' stops the batch. bmf_CtrldtUpd records a new processing date by updating the existing row or
' inserting one. bmf_GetCtrlDt returns the stored date or the 1900 sentinel. Because one command
' object is reused, a reader must be closed before the same command runs another statement.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data.OleDb
Imports System.Windows.Forms

Module cmnBatch
    '************************************************************************************************
    '* 関数名  ：f_HidukeCheck1
    '* 機能　　：日付関連条件チェック(処理日取得)
    '* 機能説明：処理日管理マスタから対象外の年月は確定済みでないかをチェック
    '*           
    '* 引数    ：１）db     I/P データベース接続
    '*           ２）ctrlcd I/P 分類コード
    '*           ３）dt     I/P チェック対象日付
    '*           ４）msg    I/P メッセージ出力時のタイトル
    '* 戻り値  ：True:成功　False:失敗
    '************************************************************************************************
    Public Function bmf_HidukeCheck1(ByVal db As OleDbCommand, _
                                     ByVal ctrlcd As String, _
                                     ByVal dt As DateTime, _
                                     ByVal msg As String _
                                     ) As Boolean

        '---------------------------------------------------------------------------------------------------------------------
        '　確定後の年月で処理を行おうとしている場合は処理を中断させる
        '---------------------------------------------------------------------------------------------------------------------
        db.CommandType = CommandType.Text

        ' Only ctrl_dt is selected, so GetDateTime(0) can read it by position. Rows are limited to
        ' the logged-in company and the given control code.
        With db

            .CommandText = " select ctrl_dt" & _
                           " from m_ctrl2 " & _
                           " where company_cd = '" & Replace([Global].gs_companycd, "'", "''") & "'" & _
                           " and ctrl_cd = '" & Replace(ctrlcd, "'", "''") & "' "

        End With

        Dim dr As OleDbDataReader
        Dim dt_from As Date

        Try
            ' SingleRow asks the provider for one row only, and the While loop keeps whichever
            ' value it read last.
            dr = db.ExecuteReader(CommandBehavior.SingleRow)

            If dr.HasRows = True Then

                While dr.Read 'データが存在しないかぎり
                    dt_from = dr.GetDateTime(0)
                End While

                ' A target on or before the stored date falls in a period already finalized, so
                ' the user is told and False is returned. Without a row, every date passes.
                If dt <= dt_from Then
                    MessageBox.Show("入力された年月は既に" & msg & "確定済みです。", msg)
                    dr.Close()
                    bmf_HidukeCheck1 = False
                    Exit Function
                End If
            End If
            dr.Close()

        Catch exp As Exception
            ' Any failure, including a null ctrl_dt that GetDateTime cannot read, is shown to the
            ' user and treated as a failed check.
            MessageBox.Show(exp.Message) 'データベースエラーを通知するのみ
            If dr IsNot Nothing Then dr.Close()
            Return False
        End Try

        Return True

    End Function

    '************************************************************************************************
    '* 関数名  ：f_HidukeCheck2
    '* 機能　　：日付関連条件チェック(前回処理状況取得)
    '* 機能説明：処理日管理マスタから対象外の月の前処理が行われているかをチェック
    '*           
    '* 引数    ：１ IN     db       データベース接続
    '*           ２ IN     ctrlcd_k 処理分類コード_区分
    '*           ３ IN     dt       チェック対象日付
    '*           ４ IN     sime     締日
    '*           ５ IN     msg      処理メッセージ
    '* 戻り値  ：TRUE:前処理済　/　FALSE:前処理が行われていない
    '************************************************************************************************
    Public Function bmf_HidukeCheck2(ByVal db As OleDbCommand, _
                                     ByVal ctrlcd_k As String, _
                                     ByVal dt As DateTime, _
                                     ByVal sime As Long, _
                                     ByVal msg As String _
                                     ) As Boolean

        '---------------------------------------------------------------------------------------------------------------------
        ' 処理対象の年月の前処理が行われていなかった場合は処理を中断させる
        '---------------------------------------------------------------------------------------------------------------------
        Dim ii As Integer
        Dim iii As Integer
        Dim lastDay As Integer
        ' CommandType is left as the caller set it, and errors from the query or the date
        ' conversion propagate to the caller instead of being shown here.
        db.CommandText = " select * from m_ctrl2 where company_cd = '" & Replace([Global].gs_companycd, "'", "''") & "' and ctrl_cd = '" & Replace(ctrlcd_k, "'", "''") & "' "

        Dim dr As OleDbDataReader
        Dim dt_from As Date
        dr = db.ExecuteReader()
        If dr.HasRows = True Then
            While dr.Read  'データが存在しない限り
                dt_from = Convert.ToDateTime(dr("ctrl_dt"))
            End While
        Else
            ' The 1900 sentinel marks a code with no recorded processing yet, and the Select below
            ' lets that case through without checking.
            dt_from = Date.Parse("1900/01/01")
        End If

        dr.Close()
        '処理対象日付＜処理日付の場合エラー
        Select Case dt_from
            Case Date.Parse("1900/01/01")
                '当月までの処理状況を確認する必要が無い場合上記データが存在せず、
                'dt_fromへ初期値「1900/01/01」が設定されたままとなっている
            Case Else

                ' The allowed limit is one month past the last processed date, so only targets up
                ' to that point pass.
                dt_from = dt_from.AddMonths(1)

                '月末締めは末日に設定
                If sime = 99 Then
                    ' A closing day of 99 means month-end closing, so the limit moves to the last
                    ' day of that following month, whatever day AddMonths produced.
                    lastDay = System.DateTime.DaysInMonth(dt_from.Year, dt_from.Month)
                    dt_from = Date.Parse(dt_from.Year.ToString() & "/" & dt_from.Month.ToString & "/" & lastDay.ToString)
                End If
                ' With month-end closing, a stored date at the end of one month gives a limit at
                ' the end of the next month. A target in the month after that is later than the
                ' limit, so the user is told an earlier month is unfinalized and False is
                ' returned.
                If dt_from < dt Then
                    ii = dt.Year
                    iii = dt.Month
                    MessageBox.Show(ii.ToString() & "/" & iii.ToString() & "以前で確定されていない月があります。", msg)

                    Return False
                End If

        End Select

        Return True

    End Function

    '************************************************************************************************
    '* 関数名  ：f_HidukeCheck3
    '* 機能　　：日付関連条件チェック(処理実行チェック)
    '* 機能説明：処理日管理マスタから当月分の前処理が既に行われているかをチェック
    '*           
    '* 引数    ：１  I/P db     　  データベース接続
    '*           ２　I/P ctrlcd　   処理分類コード
    '*           ３  I/P dt     　  チェック対象日付
    '*           ４  I/P msg     　 処理名称
    '* 戻り値  ：処理を実行してもよい：TRUE、処理を実行してはいけない：FALSE
    '************************************************************************************************
    Public Function bmf_HidukeCheck3(ByVal db As OleDbCommand, _
                                     ByVal ctrlcd As String, _
                                     ByVal dt As DateTime, _
                                     ByVal msg As String _
                                     ) As Boolean
        '---------------------------------------------------------------------------------------------------------------------
        '　対象年月の処理が既に行われている場合は再度処理を行って良いかを確認する
        '---------------------------------------------------------------------------------------------------------------------
        Dim ii As Integer
        Dim iii As Integer
        ' Reads the stored processing date for this company and code so that a rerun of the same
        ' period can be confirmed.
        db.CommandText = " select * from m_ctrl2 where company_cd = '" & Replace([Global].gs_companycd, "'", "''") & "' and ctrl_cd = '" & Replace(ctrlcd, "'", "''") & "' "

        Dim dr As OleDbDataReader
        Dim dt_from As Date
        dr = db.ExecuteReader()
        If dr.HasRows = True Then

            While dr.Read  'データが存在しない限り
                dt_from = Convert.ToDateTime(dr("ctrl_dt"))
            End While

        End If
        dr.Close()

        'データが存在する場合で、処理日付＝処理対象日付の場合
        Select Case dt_from
            ' This case matches only a stored 1900 date. With no row, dt_from keeps Date's default
            ' value, which falls to Case Else, does not equal a real target, and returns True.
            Case Date.Parse("1900/01/01")
                '該当のデータが存在せず、dt_fromへ初期値「1900/01/01」が設定されたままとなっている
                Exit Select
            Case Else
                ' The comparison is exact, time of day included, so the prompt appears only for
                ' the very value that was recorded. OK continues and Cancel returns False.
                If dt_from = dt Then
                    Dim dlgres As DialogResult

                    ii = dt.Year
                    iii = dt.Month
                    dlgres = MessageBox.Show(ii.ToString() & "/" & iii.ToString() & "分の" & msg & "前処理は既に行われています。" & ControlChars.CrLf & "再度処理を行いますか？", msg, MessageBoxButtons.OKCancel)
                    If dlgres = DialogResult.Cancel Then
                        Return False
                    End If
                End If

        End Select

        Return True
    End Function

    '************************************************************************************************
    '* 関数名  ：f_HidukeCheck4
    '* 機能　　：日付関連条件チェック(前処理チェック)
    '* 機能説明：処理日管理マスタから対象の年月が前処理中かをチェック
    '*           
    '* 引数    ：１)  I/P db     　  データベース接続
    '*           ２)  I/P ctrlcd　   処理分類コード
    '*           ３)  I/P dt     　  チェック対象日付
    '*           ４)  I/P msg     　 処理名称
    '* 戻り値  ：True:成功　False:失敗
    '************************************************************************************************
    Public Function bmf_HidukeCheck4(ByVal db As OleDbCommand, _
                                     ByVal ctrlcd As String, _
                                     ByVal dt As DateTime, _
                                     ByVal msg As String _
                                     ) As Boolean

        '---------------------------------------------------------------------------------------------------------------------
        '　処理対象外年月が処理日として処理日管理マスタに登録されていないことを確認
        '---------------------------------------------------------------------------------------------------------------------

        '最終確定月か否かを確認する

        '最後の締め日を検索し、当該処理対象日付がその締め日であった場合に再処理が行われる
        '([1]で確定された年月以前が処理された場合は処理対象として検索されなくなる為)
        db.CommandType = CommandType.Text

        With db

            .CommandText = " select ctrl_dt" & _
                           " from m_ctrl2" & _
                           " where company_cd = '" & Replace([Global].gs_companycd, "'", "''") & "'" & _
                           " and ctrl_cd = '" & Replace(ctrlcd, "'", "''") & "' "

        End With

        Dim dr As OleDbDataReader
        Dim dt_from As Date

        Try
            dr = db.ExecuteReader(CommandBehavior.SingleRow)

            If dr.HasRows = True Then

                While dr.Read 'データが存在しない限り
                    dt_from = dr.GetDateTime(0)
                End While

                ' Passes only when a row exists and the target equals the stored date exactly,
                ' meaning preprocessing for that period is the latest one recorded. An earlier or
                ' later date, or no row, shows the not-preprocessed message and returns False.
                If dt = dt_from Then
                Else
                    MessageBox.Show("入力された年月の" & msg & "前処理が行われていません。", msg)
                    dr.Close()
                    bmf_HidukeCheck4 = False
                    Exit Function
                End If
            Else
                MessageBox.Show("入力された年月の" & msg & "前処理が行われていません。", msg)
                dr.Close()
                bmf_HidukeCheck4 = False
                Exit Function
            End If
            dr.Close()

        Catch exp As Exception
            ' Database or read errors are reported to the user and count as a failed check.
            MessageBox.Show(exp.Message) 'データベースエラーを通知するのみ
            If dr IsNot Nothing Then dr.Close()
            Return False
        End Try

        Return True

    End Function

    '************************************************************************************************
    '* 関数名  ：f_CtrlDtUpd
    '* 機能　　：処理分類コードに対応した処理日を処理日管理マスタに登録する
    '* 機能説明：処理日管理マスタへのデータの登録または更新を行う
    '*           但し、処理分類コードが他マスタの制御をかねているコードである場合は、
    '*           該当のコントロールマスタにも同一日付を登録していくこと
    '*           
    '* 引数    ：１)  I/P db     　  データベース接続
    '*           ２)  I/P ctrlcd　   処理分類コード
    '*           ３)  I/P syoridt     処理日
    '* 戻り値  ：True:成功　False:失敗
    '************************************************************************************************
    Public Function bmf_CtrldtUpd(ByVal db As OleDbCommand, _
                                  ByVal ctrlcd As String, _
                                  ByVal syoridt As Date _
                             ) As Boolean

        Dim hizuke As Date
        hizuke = DateTime.Now
        Dim retcnt As Integer

        Dim pm_msg As String
        Dim pm_ctrlname As String

        ' The code selects the dialog title and the ctrl_name stored on insert. "sm" is the only
        ' listed code whose stored name differs from its title.
        Select Case ctrlcd
            Case "dd"
                pm_msg = "データ削除"
                pm_ctrlname = "データ削除"
            Case "gk"
                pm_msg = "月次確定処理"
                pm_ctrlname = "月次確定処理"
            Case "sm"
                pm_msg = "請求データ作成処理"
                pm_ctrlname = "請求前処理"
            Case "sk"
                pm_msg = "請求確定処理"
                pm_ctrlname = "請求確定処理"
            Case "gm"
                pm_msg = "月次前処理"
                pm_ctrlname = "月次前処理"
        End Select

        '処理分類、1行だからExecute
        db.CommandType = CommandType.Text

        Dim dr As OleDbDataReader

        ' Existence is tested first, so the date is written by an update when the row exists and
        ' by an insert otherwise, keeping one row per company and code.
        db.CommandText = "select * from m_ctrl2 where company_cd = '" & Replace([Global].gs_companycd, "'", "''") & "' and ctrl_cd = '" & Replace(ctrlcd, "'", "''") & "'"

        Try
            dr = db.ExecuteReader()

            If dr.HasRows = True Then
                ' The reader is closed before ExecuteNonQuery because an OleDb connection cannot
                ' run another command while a data reader is open on it.
                dr.Close()

                ' syoridt is embedded as text and converted by the database with cast(... as
                ' datetime), so its string form must be one the database can parse.
                db.CommandText = "update m_ctrl2 set ctrl_dt = cast('" & syoridt.ToString() & "' as datetime) " _
                        & "where company_cd = '" & Replace([Global].gs_companycd, "'", "''") & "' and ctrl_cd = '" & Replace(ctrlcd, "'", "''") & "'"

                Try
                    retcnt = db.ExecuteNonQuery()

                Catch exp As Exception
                    MessageBox.Show("処理日管理マスタの更新に失敗しました。" & ControlChars.CrLf & exp.Message, pm_msg)
                    dr.Close()
                    bmf_CtrldtUpd = False
                    Exit Function
                End Try
            Else
                dr.Close()
                ' An insert also sets toroku_dt and koshin_dt to the single time taken at the
                ' start of the call. An update changes only ctrl_dt.
                db.CommandText = "insert into m_ctrl2" _
                        & "(company_cd, ctrl_cd, ctrl_name, ctrl_dt, toroku_dt, koshin_dt )" _
                         & " values ('" _
                         & Replace([Global].gs_companycd, "'", "''") & "', '" _
                         & Replace(ctrlcd, "'", "''") & "', '" _
                         & pm_ctrlname & "', cast('" _
                         & syoridt.ToString() & "' as datetime), cast('" _
                         & hizuke.ToString() & "' as datetime), cast('" _
                         & hizuke.ToString() & "' as datetime) )"
                Try
                    retcnt = db.ExecuteNonQuery()

                Catch exp As Exception
                    ' A failed write shows the database message under the code's title and returns
                    ' False.
                    MessageBox.Show("処理日管理マスタの更新に失敗しました。" & ControlChars.CrLf & exp.Message, pm_msg)
                    dr.Close()
                    bmf_CtrldtUpd = False
                    Exit Function
                End Try

            End If

            dr.Close()

        Catch exp As Exception
            ' A failure of the existence query itself is reported as a check failure, not as an
            ' update failure.
            If dr IsNot Nothing Then dr.Close()

            MessageBox.Show("処理日管理マスタの確認に失敗しました。" & ControlChars.CrLf & exp.Message, pm_msg)
            bmf_CtrldtUpd = False
            Exit Function
        End Try

        dr.Close()

        Return True

    End Function

    '************************************************************************************************
    '*機能：処理分類に対応する処理を取得する
    '*引数：I/P　db データベース接続
    '*引数：I/P　ctrlcd 処理分類コード
    '*戻値：処理対象日(処理日)
    '************************************************************************************************
    Public Function bmf_GetCtrlDt(ByVal db As OleDbCommand, ByVal ctrlcd As String _
                                     ) As DateTime

        Dim retDate As Date

        db.CommandType = CommandType.Text
        ' Same lookup as the checks above; when rows are read, the last one supplies ctrl_dt.
        db.CommandText = "select * from m_ctrl2 where company_cd = '" & Replace([Global].gs_companycd, "'", "''") & "' and ctrl_cd = '" & Replace(ctrlcd, "'", "''") & "'"

        Dim dr As OleDbDataReader
        dr = db.ExecuteReader()
        If dr.HasRows = True Then

            While dr.Read  'データが存在しない限り
                retDate = Convert.ToDateTime(dr("ctrl_dt"))
            End While
        Else
            ' With no row, the 1900 sentinel is returned, the same value bmf_HidukeCheck2 and
            ' f_getctrldt use to mean nothing has been processed.
            retDate = Date.Parse("1900/01/01")
        End If
        dr.Close()


        Return retDate

    End Function
End Module
