' Shared calculation and control-table helpers: rounding driven by a rounding code, tax built on
' that rounding, sequential slip numbers kept in m_ctrl1, processing dates read from m_ctrl2, and
' month and fiscal-year period bounds. Each rounding function scales by a power of ten, applies
' Floor or Ceiling chosen by sign, and scales back. Each database helper creates its own GetDb,
' builds SQL text with single quotes doubled, and reads or writes through GetDataSet.
Imports System
Imports System.Math
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.OracleClient

Module calcCommon
    '------------------------------------------
    ' 端数処理。引数は計算結果、小数点位置、端数処理コード。返値は端数処理を済ませた値
    '------------------------------------------
    Function f_calchasusyori(ByVal val As Double, _
                             ByVal iDigits As Integer, _
                             ByVal hasusyori_cd As String) As Double
        Dim dRet As Double

        ' Math.Round to three places uses banker's rounding. It clears floating-point noise first,
        ' so a product such as 1.2000000001 is treated as 1.2, and round-up does not push it to
        ' 1.3.
        val = System.Math.Round(val, 3)

        f_calchasusyori = val
        ' Code "1" truncates toward zero and "2" rounds away from zero. Any other value, including
        ' Nothing, rounds half away from zero.
        Select Case hasusyori_cd
            Case "1"        '切り捨て
                dRet = ToRoundDown(val, iDigits)
            Case "2"        '切り上げ
                dRet = ToRoundUp(val, iDigits)
            Case Else       '四捨五入
                dRet = ToHalfAdjust(val, iDigits)

        End Select

        f_calchasusyori = dRet
    End Function

    '------------------------------------------
    '四捨五入
    '------------------------------------------
    Function ToHalfAdjust(ByVal dValue As Double, ByVal iDigits As Integer) As Double

        Dim dCoef As Double = System.Math.Pow(10, iDigits)

        ' With one digit, 1.25 becomes 12.5 + 0.5 = 13, giving 1.3. For -1.25, Ceiling(-12.5 -
        ' 0.5) / 10 gives -1.3, so halves move away from zero on both sides.
        If dValue > 0 Then
            Return System.Math.Floor(dValue * dCoef + 0.5) / dCoef
        Else
            Return System.Math.Ceiling(dValue * dCoef - 0.5) / dCoef
        End If
    End Function

    '------------------------------------------
    '切捨て
    '------------------------------------------
    Function ToRoundDown(ByVal dValue As Double, ByVal iDigits As Integer) As Double

        Dim dCoef As Double = System.Math.Pow(10, iDigits)

        ' Floor for positives and Ceiling for negatives both drop the fraction toward zero: with
        ' one digit, 1.29 gives 1.2 and -1.29 gives -1.2.
        If dValue > 0 Then
            Return System.Math.Floor(dValue * dCoef) / dCoef
        Else
            Return System.Math.Ceiling(dValue * dCoef) / dCoef
        End If
    End Function

    '------------------------------------------
    '切上げ
    '------------------------------------------
    Function ToRoundUp(ByVal dValue As Double, ByVal iDigits As Integer) As Double

        Dim dCoef As Double = System.Math.Pow(10, iDigits)

        ' The reversed pairing moves away from zero: with one digit, 1.21 gives 1.3 and -1.21
        ' gives -1.3.
        If dValue > 0 Then
            Return System.Math.Ceiling(dValue * dCoef) / dCoef
        Else
            Return System.Math.Floor(dValue * dCoef) / dCoef
        End If
    End Function

    ''' <summary>
    ''' Tax is rounded to whole units. For example, 1234 at rate 0.08 is 98.72, which gives 98 with
    ''' code "1" and 99 with "2" or any other code.
    ''' </summary>
    Function f_calc_tax(ByVal amount As Double, ByVal tax_rate As Double, ByVal hasusyori_cd As String) As Double
        Dim tax As Double

        tax = amount * tax_rate
        tax = f_calchasusyori(tax, 0, hasusyori_cd)
        f_calc_tax = tax
    End Function
    '------------------------------------------
    '伝票番号をセット
    '------------------------------------------
    Function f_get_denno(ByVal cd As String, ByVal exp As String) As Long
        Dim retno As Long

        Dim wkstr As String
        Dim hizuke As String
        Dim dt As DateTime

        Dim oGetDb As New GetDb
        Dim ds As DataSet
        Dim row As DataRow

        wkstr = " select * from m_ctrl1 where company_cd = '" & Replace([Global].gs_companycd, "'", "''") & "' and m_ctrl1.ctrl_cd = '" & Replace(cd, "'", "''") & "'"
        ds = oGetDb.GetDataSet(wkstr, "ctrl1")

        ' When the company has no counter row for this code yet, a row is inserted with ctrl_no 1,
        ' stamped with the current time, and 1 is returned.
        If ds.Tables(0).Rows.Count <= 0 Then
            'レコードが無い場合は１で生成
            retno = 1
            dt = Date.Now()
            hizuke = dt.ToString()

            wkstr = "insert into m_ctrl1 ( company_cd, ctrl_cd, ctrl_name, ctrl_no, toroku_dt, koshin_dt ) " & _
            "values ('" & Replace([Global].gs_companycd, "'", "''") & "' , '" & Replace(cd, "'", "''") & "', '" & Replace(exp, "'", "''") & "', " & retno.ToString() & ", " & _
            " cast('" & hizuke & "' as datetime), cast(' " & hizuke & "' as datetime ) ) "

            ds = oGetDb.GetDataSet(wkstr, "ctrl1")

        Else
            ' The number comes from the last row read. A blank ctrl_no restarts at 1, and 999999
            ' wraps to 1, so slip numbers stay within six digits.
            For Each row In ds.Tables(0).Rows
                '伝票番号取得 ＋１
                If row("ctrl_no").ToString() <> Nothing Then
                    retno = Convert.ToInt64(row("ctrl_no").ToString())
                    If retno = 999999 Then
                        retno = 1
                    Else
                        retno = retno + 1
                    End If
                Else
                    retno = 1
                End If
            Next
            '更新
            wkstr = "update m_ctrl1 set ctrl_no = " & retno.ToString() & " where company_cd = '" & Replace([Global].gs_companycd, "'", "''") & "' and m_ctrl1.ctrl_cd = '" & Replace(cd, "'", "''") & "'"
            ' The incremented value is written back before it is returned, so the next call
            ' continues from it.
            ds = oGetDb.GetDataSet(wkstr, "ctrl1")

        End If

        Return retno

    End Function
    Public Function f_check_kakuteidt(ByVal cd As String, ByVal hiduke As DateTime) As Boolean
        Dim row As DataRow
        Dim ds As DataSet
        Dim wkstr As String
        Dim dt As DateTime
        Dim oGetDb As New GetDb

        '確定取得
        wkstr = " select * from m_ctrl2 where ctrl_cd = '" & Replace(cd, "'", "''") & "' "

        ds = oGetDb.GetDataSet(wkstr, "ctrl2")

        ' With no control row, nothing has been finalized, so any date is accepted. Otherwise a
        ' date on or before the last row's ctrl_dt returns False.
        If ds.Tables(0).Rows.Count <= 0 Then    'マスタ無し（対象データ無し）
            Return True
        Else
            For Each row In ds.Tables(0).Rows
                '前回計算日取得
                dt = Convert.ToDateTime(row("ctrl_dt"))
            Next
        End If

        If hiduke <= dt Then
            Return False
        End If

        Return True

    End Function
    Public Function f_getctrldt(ByVal cd As String) As DateTime
        Dim row As DataRow
        Dim ds As DataSet
        Dim wkstr As String
        Dim dt As DateTime
        Dim oGetDb As New GetDb

        '確定取得
        wkstr = " select * from m_ctrl2 where ctrl_cd = '" & Replace(cd, "'", "''") & "' "

        ds = oGetDb.GetDataSet(wkstr, "ctrl2")

        If ds.Tables(0).Rows.Count <= 0 Then    'マスタ無し（対象データ無し）
            ' The 1900 sentinel stands for no recorded date. It is the same value bmf_GetCtrlDt
            ' returns, so callers can test for it.
            f_getctrldt = Date.Parse("1900/01/01")
            Exit Function
        Else
            For Each row In ds.Tables(0).Rows
                '前回計算日取得
                dt = Convert.ToDateTime(row("ctrl_dt"))
            Next
        End If

        f_getctrldt = dt

    End Function

    ''' <summary>
    ''' Returns True on every path. sdt is the first day of kijun's month, and edt adds the month's
    ''' length minus one; for a leap-year February that is 29 days, so edt is sdt plus 28.
    ''' </summary>
    Function calcsime(ByVal kijun As Date, ByRef sdt As Date, ByRef edt As Date) As Boolean
        Dim daycnt As Long

        '月締め処理
        '開始日
        sdt = Date.Parse(kijun.Year.ToString() & "/" & kijun.Month.ToString() & "/01")
        '指定月の月末。
        daycnt = System.DateTime.DaysInMonth(kijun.Year, kijun.Month)
        '終了日
        edt = sdt.AddDays(daycnt - 1)

        Return True
    End Function
    '年度期間取得
    Function calcnensime(ByVal kijun As Date, ByRef sdt As Date, ByRef edt As Date) As Boolean
        Dim row As DataRow
        Dim ds As DataSet
        Dim wkstr As String
        Dim oGetDb As New GetDb

        ' Any date is reduced to January 1 of its year, which is the value the fiscal_year column
        ' is compared with.
        kijun = Date.Parse(kijun.Year.ToString & "/01/01")
        '期年度取得
        wkstr = "  SELECT m_fiscal_init.start_dt,  m_fiscal_init.end_dt  FROM m_fiscal_init " & _
                " WHERE m_fiscal_init.fiscal_year = " & _
                "cast('" & kijun.ToString & "' as datetime) "

        ds = oGetDb.GetDataSet(wkstr, "m_fiscal_init")

        If ds.Tables(0).Rows.Count <= 0 Then    '年度無し（対象データ無し）
            MessageBox.Show("期年度初期設定に指定年度がありません。")
            Return False
        Else
            ' When several rows match, the last one supplies the dates. A blank start or end date
            ' shows a message and returns False; sdt may already be overwritten when only end_dt
            ' is blank.
            For Each row In ds.Tables(0).Rows
                '前回計算日取得
                If row("start_dt").ToString() = Nothing Then
                    MessageBox.Show("期年度初期設定に開始日が指定されていません。")
                    calcnensime = False
                    Exit Function
                End If
                sdt = Convert.ToDateTime(row("start_dt"))

                If row("end_dt").ToString() = Nothing Then
                    MessageBox.Show("期年度初期設定に終了日が指定されていません。")
                    calcnensime = False
                    Exit Function
                End If
                edt = Convert.ToDateTime(row("end_dt"))

            Next
        End If

        Return True
    End Function

End Module
