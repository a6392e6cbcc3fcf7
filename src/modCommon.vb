' Shared helpers for forms built on DataWindow controls. They read connection settings from the
' application's appSettings, fill drop-down child DataWindows through SQLCA, and block a save when
' a column whose name ends in "_x" is null in a given row. They also count pending row changes and
' escape text for DataWindow expressions and CSV output. TabPageManager hides and shows tab pages
' by rebuilding a TabControl's page list from a record taken when it is constructed.
Option Strict Off
Option Explicit On

Imports Sybase.DataWindow
Imports System.Windows.Forms
Module modCommon

    '初期デフォルト
    Public Function getConnStr() As String
        ' Each getter here returns one appSettings value by key, or Nothing when that key is
        ' missing from the configuration.
        Dim strini As String
        strini = System.Configuration.ConfigurationSettings.AppSettings.Get("SqlCon.ConnectionString")
        Return strini
    End Function

    '本番用
    Public Function getoledbname() As String
        Dim strini As String
        strini = System.Configuration.ConfigurationSettings.AppSettings.Get("tsn.Database")
        Return strini
    End Function

    Public Function getoleparm() As String
        Dim strini As String
        strini = System.Configuration.ConfigurationSettings.AppSettings.Get("tsn.DbParameter")
        Return strini
    End Function
    Public Function getolepass() As String
        Dim strini As String
        strini = System.Configuration.ConfigurationSettings.AppSettings.Get("tsn.Password")
        Return strini
    End Function
    Public Function getoleserver() As String
        Dim strini As String
        strini = System.Configuration.ConfigurationSettings.AppSettings.Get("tsn.ServerName")
        Return strini

    End Function
    Public Function getoleuser() As String
        Dim strini As String
        strini = System.Configuration.ConfigurationSettings.AppSettings.Get("tsn.UserId")
        Return strini
    End Function
    '
    '   NAME    : f_setblankrow
    '
    '   機能    : DWに空行設定
    '
    Public Function f_setblankrow(ByVal ldw_obj As DataWindowControl, ByVal columnname As String) As Long
        ' Returns -1 when GetChild throws, for example when the column has no child DataWindow. A
        ' negative Retrieve code is passed back unchanged. On success the blank row is counted in
        ' the result, so 5 retrieved rows give 6.
        Dim ldwc_child As DataWindowChild
        Dim ll_err As Integer
        Dim ll_row As Integer
        Try
            '子供を取得
            ldwc_child = ldw_obj.GetChild(columnname)
        Catch ex As Exception
            f_setblankrow = -1
            Exit Function
        End Try

        ' The child reads through SQLCA, so it uses whatever connection that object holds at call
        ' time.
        ldwc_child.SetTransaction(SQLCA)
        ll_err = ldwc_child.Retrieve()
        If ll_err < 0 Then
            Return ll_err
        End If
        ' InsertRow(1) places an empty row ahead of every retrieved row, so the drop-down offers a
        ' blank choice first.
        ldwc_child.InsertRow(1)
        ll_row = ll_err + 1
        Return ll_row

    End Function
'
' 関数      : f_Check_Required
'
' 機能      : DWの必須入力チェック(EXTはVersion 7.0からは廃止)
'
' 引数      : ag_dw		: dwコントロール
'             row		: 行位置
'
' 戻り値    : Boolean型	: True  - 問題なし
'                         False - エラー
'
' 実行例    : If f_Check_Required(dw_customer, 1) = False Then Exit Sub
'
Public Function f_Check_Required(ByVal ag_dw As DataWindowControl, ByVal row As Integer) As Boolean

' The first pass collects the columns whose names end in "_x". The second pass stops at the first
' of those that is null in the given row, so the user is told about one column at a time, in
' column order.
Dim li_idx As Integer
Dim ll_column_cnt As Long
Dim ll_colmax As Long
Dim li_length As Integer
Dim li_work As Integer
Dim ls_null_check As String
Dim ls_describe As String
Dim ls_work As String
Dim lal_ninputchk As New ArrayList

li_idx = 1
ll_column_cnt = 1
ll_colmax = CLng(ag_dw.GetProperty("DataWindow.Column.Count"))
Do While li_idx <= ll_colmax
ls_describe = "#" + li_idx.ToString() + ".name"
ls_work = ag_dw.Describe(ls_describe)
' Math.Max keeps the start index at 0 for names shorter than two characters. A one-letter name
' such as "a" is then compared whole and skipped rather than throwing.
li_work = Math.Max(ls_work.Length - 2, 0)
'ノンインプットチェック列の抽出
If ls_work.Substring(li_work) = "_x" Then
	lal_ninputchk.Add(ls_work)
	ll_column_cnt = ll_column_cnt + 1
End If
li_idx = li_idx + 1
Loop

li_idx = 1
' 「Tag」項目のチェック
Do While li_idx <= lal_ninputchk.Count
ls_null_check = lal_ninputchk(li_idx - 1).ToString() + ".coltype"
ls_null_check = ag_dw.Describe(ls_null_check)
li_length = ls_null_check.LastIndexOf("(")
'coltypeタグの取得(Tagはデータウィンドウのプロパティから取得)
Dim Tag_coltype As String = ag_dw.Describe(lal_ninputchk(li_idx - 1).ToString() + ".Tag")
If li_length <> 0 Then
	If li_length > 0 Then
		li_length = li_length - 1
		ls_null_check = Trim(ls_null_check.Substring(0, li_length))
	End If
End If
ls_null_check = ls_null_check.ToLower
If ag_dw.IsItemNull(row, lal_ninputchk(li_idx - 1).ToString()) = True Then
	' When the Tag is "?" or empty, the message falls back to the generic word 値 instead of a
	' column caption.
	If Tag_coltype = "?" Or Tag_coltype = "" Then
		Tag_coltype = "値"
	End If
	MessageBox.Show(row.ToString() + "行目の" + Tag_coltype + "が入力されていません！" + ControlChars.CrLf + Tag_coltype + "を入力するか行を削除して下さい。", _
					"確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
	' After the warning, the row is scrolled into view and the column is made current, so the user
	' can type the missing value directly.
	ag_dw.ScrollToRow(row)
	ag_dw.SetColumn(lal_ninputchk(li_idx - 1).ToString())
	ag_dw.Focus()
	Return False
End If
li_idx = li_idx + 1
Loop

Return True

End Function
'
' 関数      : f_Check_Required_FreeForm
'
' 機能      : DWの必須入力チェック(EXTはVersion 7.0からは廃止)
'
' 引数      : ag_dw		: dwコントロール
'             row		: 行位置
'
' 戻り値    : Boolean型	: True  - 問題なし
'                         False - エラー
'
' 実行例    : If f_Check_Required_FreeForm(dw_customer, 1) = False Then Exit Sub
'
Public Function f_Check_Required_FreeForm(ByVal ag_dw As DataWindowControl, ByVal row As Integer) As Boolean

' This runs the same two-pass check as f_Check_Required; only the message differs, naming the
' column without a row number.
Dim li_idx As Integer
Dim ll_column_cnt As Long
Dim ll_colmax As Long
Dim li_length As Integer
Dim li_work As Integer
Dim ls_null_check As String
Dim ls_describe As String
Dim ls_work As String
Dim lal_ninputchk As New ArrayList

li_idx = 1
ll_column_cnt = 1
ll_colmax = CLng(ag_dw.GetProperty("DataWindow.Column.Count"))
Do While li_idx <= ll_colmax
ls_describe = "#" + li_idx.ToString() + ".name"
ls_work = ag_dw.Describe(ls_describe)
li_work = Math.Max(ls_work.Length - 2, 0)
'ノンインプットチェック列の抽出
If ls_work.Substring(li_work) = "_x" Then
	lal_ninputchk.Add(ls_work)
	ll_column_cnt = ll_column_cnt + 1
End If
li_idx = li_idx + 1
Loop

li_idx = 1
' 「Tag」項目のチェック
Do While li_idx <= lal_ninputchk.Count
ls_null_check = lal_ninputchk(li_idx - 1).ToString() + ".coltype"
ls_null_check = ag_dw.Describe(ls_null_check)
li_length = ls_null_check.LastIndexOf("(")
'coltypeタグの取得(Tagはデータウィンドウのプロパティから取得)
Dim Tag_coltype As String = ag_dw.Describe(lal_ninputchk(li_idx - 1).ToString() + ".Tag")
If li_length <> 0 Then
	If li_length > 0 Then
		li_length = li_length - 1
		ls_null_check = Trim(ls_null_check.Substring(0, li_length))
	End If
End If
ls_null_check = ls_null_check.ToLower
If ag_dw.IsItemNull(row, lal_ninputchk(li_idx - 1).ToString()) = True Then
	If Tag_coltype = "?" Or Tag_coltype = "" Then
		Tag_coltype = "値"
	End If
	MessageBox.Show(Tag_coltype + "が入力されていません！" + ControlChars.CrLf + Tag_coltype + "を入力してください。", _
					"確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
	ag_dw.ScrollToRow(row)
	ag_dw.SetColumn(lal_ninputchk(li_idx - 1).ToString())
	ag_dw.Focus()
	Return False
End If
li_idx = li_idx + 1
Loop

Return True

End Function


    'FunctionName  ： f_child_retrieve
    'Description   ： データウィンドウの子供を取得します
    '
    'Argument      ： columnname:String (In) 子供をセットする列の名前
    '                      
    'Return        ： Long   取得件数+1:Success   -1:Failure
    '
    'Date          ： 2005.08.16
    '
    Public Function f_child_retrieve(ByVal ldw_obj As DataWindowControl, ByVal columnname As String, ByVal flg As String) As Long
        ' Works like f_setblankrow, but passes gs_companycd as the retrieval argument and inserts
        ' the leading blank row only when flg is "0".
        Dim ldwc_child As DataWindowChild
        Dim ll_err As Integer
        Dim ll_row As Integer

        Try
            '子供を取得

            ldwc_child = ldw_obj.GetChild(columnname)
        Catch ex As Exception
            f_child_retrieve = -1
            Exit Function
        End Try

        ldwc_child.SetTransaction(SQLCA)
        ll_err = ldwc_child.Retrieve(gs_companycd)
        If ll_err < 0 Then
            Return ll_err
        End If

        If flg = "0" Then
            ldwc_child.InsertRow(1)
        End If
        ' The +1 is added whatever flg is. With flg "1" and 3 rows retrieved, the result is 4
        ' while the child holds 3 rows.
        ll_row = ll_err + 1
        Return ll_row

    End Function
'
' 関数      : f_Modified_and_Deleted_Count
'
' 機能      : 行変更・削除数の取得
'
' 引数      : ldw_obj : データウィンドウコントロール名
'
' 戻り値    : long型    0    : 変更なし
'                       > 0  : 変更あり
'
' 実行例    : If f_Modified_and_Deleted_Count(dw_edit) <> 0 Then xxx
'
' 備考      : 未チェックのものは対象外
'
Public Function f_Modified_and_Deleted_Count(ByVal ldw_obj As DataWindowControl) As Long
' Adds rows with pending inserts or edits (ModifiedCount) to rows deleted since the last update
' (DeletedCount). For example, 2 edited rows and 1 deleted row give 3.
Dim ll_count As Long

'行の追加・変更チェック
ll_count = ldw_obj.ModifiedCount
'行の削除チェック
ll_count = ll_count + ldw_obj.DeletedCount

Return ll_count

End Function

    ' Escapes text for a quoted literal in a DataWindow expression, e.g. O'Neil gives O~'Neil.
    Public Function dwescape(ByVal value As String) As String
        ' Tildes are doubled before quotes are escaped, so the tilde added in front of each quote
        ' is not doubled again: a~'b becomes a~~~'b.
        Return value.Replace("~", "~~").Replace("'", "~'")
    End Function

    ' A CSV field holding a comma, quote or line break is quoted, with inner quotes doubled.
    Public Function csvfield(ByVal value As String) As String
        ' For example, He said "hi" becomes "He said ""hi""". Text without any of these characters
        ' is returned as is.
        If value.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then
            Return """" & value.Replace("""", """""") & """"
        End If
        Return value
    End Function
End Module

''' <summary>
''' A TabPage removed from the control is kept here, so showing it again is possible without
''' recreating it.
''' </summary>
Public Class TabPageManager
    Private _tabPageInfos() As TabPageInfo = Nothing
    Private _tabControl As TabControl = Nothing
    Public Sub New(ByVal crl As TabControl)
        _tabControl = crl
        ' Every page present at construction is recorded as visible, in its current order; pages
        ' added to the control later are not tracked.
        ReDim _tabPageInfos(_tabControl.TabPages.Count - 1)
        For i As Integer = 0 To _tabControl.TabPages.Count - 1
            _tabPageInfos(i) = New TabPageInfo(_tabControl.TabPages(i), True)
        Next
    End Sub
    ''' <summary>
    ''' index is the page's position at construction, not its current tab index. With pages A, B and
    ''' C and B hidden, C still has index 2.
    ''' </summary>
    Public Sub ChangeTabPageVisible(ByVal index As Integer, ByVal v As Boolean)
        If (_tabPageInfos(index).Visible = v) Then
            Return
        End If
        _tabPageInfos(index).Visible = v
        _tabControl.SuspendLayout()
        ' Visible pages are re-added in their recorded order, so a page shown again returns to its
        ' old place. Clear also drops any page not in the record. Layout is suspended around the
        ' rebuild so the control does not lay out after every Add.
        _tabControl.TabPages.Clear()
        For i As Integer = 0 To _tabPageInfos.Length - 1
            If (_tabPageInfos(i).Visible) Then
                _tabControl.TabPages.Add(_tabPageInfos(i).TabPage)
            End If
        Next
        _tabControl.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Holds the page object while it is off the control, together with the flag
    ''' ChangeTabPageVisible reads when rebuilding.
    ''' </summary>
    Private Class TabPageInfo
        Public TabPage As TabPage
        Public Visible As Boolean
        Public Sub New(ByVal page As TabPage, ByVal v As Boolean)
            TabPage = page
            Visible = v
        End Sub

    End Class


End Class
