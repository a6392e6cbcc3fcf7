' Looks up an address from a phone number and shows it in four linked grids: dw_1 holds
' kencd/kenname rows, dw_2 holds citycd/cityname rows, dw_3 holds townname/zip rows and dw_4 holds
' areaname/zip rows. Each grid is filled by a Search_Teldata call that takes the typed number plus
' the code or name chosen one level up. Clicking a row resets every grid below it, fetches the
' next level, copies the chosen name into its text box and blanks the boxes below. The caller sets
' is_tel and ii_flg before the form loads. After it closes, the caller reads ibl_rtn and, when
' that is True, is_zip, is_add1 and is_add2.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports System.Windows.Forms.Control
Imports System.Windows.Forms.Form

Public Class w_sinai_sigai_search
    Inherits System.Windows.Forms.Form
    '各ウィンドウの継承で定義
    Public is_tel As String           '電話番号
    ''' <summary>
    ''' Read only in the Load handler: 1 hides cb_tenki and skips the first lookup, and any other
    ''' value runs the lookup on is_tel.
    ''' </summary>
    Public ii_flg As Integer          '0:検索用 1:検索後の戻り


    ''' <summary>
    ''' Set True only by cb_tenki_Click and False by cb_close_Click, so the caller can tell whether
    ''' the three address fields below were filled.
    ''' </summary>
    Public ibl_rtn As Boolean
    ''' <summary>
    ''' The three fields below are written only in cb_tenki_Click; is_zip holds digits only, with
    ''' the hyphen added for display removed again.
    ''' </summary>
    Public is_zip As String                   '選択した郵便番号
    Public is_add1 As String                  '選択した住所１
    Public is_add2 As String                  '選択した住所２

    Private Sub w_sinai_sigai_search_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim li_pos As Long
        Dim ls_temp As String

        ' With ii_flg = 1 the form opens with empty grids and no way to return an address.
        If ii_flg = 1 Then
            cb_tenki.Visible = False
        Else
            cb_tenki.Visible = True

            ' Removing hyphens turns "012-345-6789" into "0123456789", and putting the cleaned
            ' value in sle_tel makes every later lookup use that same text.
            ls_temp = is_tel
            '「-」は削除する
            li_pos = InStr(1, ls_temp, "-")
            If li_pos > 0 Then
                ls_temp = ls_temp.Replace("-", "")
            End If
            sle_tel.Text = ls_temp     '電話番号

            ' Clearing all four grids first keeps rows from an earlier search from staying next to
            ' the new prefecture list.
            dw_1.Reset()           '県
            dw_2.Reset()           '市町村
            dw_3.Reset()           '町域
            dw_4.Reset()           '事業所

            ' Only the prefecture level is fetched here; the lower levels wait for a row click or
            ' one of the numbered buttons.
            Call Search_Teldata.f_get_ken(sle_tel.Text, 1, dw_1)    '県名取得
        End If
    End Sub

    Private Sub cb_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_close.Click
        ' False tells the caller to ignore is_zip, is_add1 and is_add2.
        ibl_rtn = False

        Me.Close()
    End Sub

    Private Sub cb_search_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_search.Click
        dw_1.Reset()           '県
        dw_2.Reset()           '市町村
        dw_3.Reset()           '町域
        dw_4.Reset()           '事業所

        ' Same as the Load lookup, passing 1 as the second argument, while cb_1_Click passes 0.
        Call Search_Teldata.f_get_ken(sle_tel.Text, 1, dw_1)    '県名
    End Sub

    Private Sub cb_clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_clear.Click
        ' Leaves sle_ken, sle_city, sle_town, sle_townex and sle_zip untouched, so the last chosen
        ' address can still be returned by cb_tenki.
        sle_tel.Text = ""    'クリア
        dw_1.Reset()           '県
        dw_2.Reset()           '市町村
        dw_3.Reset()           '町域
        dw_4.Reset()           '事業所
    End Sub

    Private Sub cb_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_1.Click
        dw_1.Reset()           '県
        dw_2.Reset()           '市町村
        dw_3.Reset()           '町域
        dw_4.Reset()           '事業所

        Call Search_Teldata.f_get_ken(sle_tel.Text, 0, dw_1)    '県
    End Sub

    Private Sub cb_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_2.Click
        Dim ls_kencd As String

        ' With no prefecture rows there is no current row to read, so the button does nothing.
        If Not (dw_1.RowCount > 0) Then
            Exit Sub
        End If
        '県検索

        If dw_1.IsItemNull(dw_1.CurrentRow, "kencd") = False Then
            '県コード取得
            ls_kencd = dw_1.GetItemString(dw_1.CurrentRow, "kencd")
        Else
            ' A current row with a null kencd stops here and leaves the lower grids as they were.
            MessageBox.Show("県名を選択してください。", "確認")
            Exit Sub
        End If
        dw_2.Reset()           '市町村
        dw_3.Reset()           '町域
        dw_4.Reset()           '事業所

        ' The button passes 0 as the flag, while clicking a dw_1 row passes 1 for the same lookup.
        Call Search_Teldata.f_get_city(sle_tel.Text, ls_kencd, 0, dw_2)    '市町村
    End Sub

    Private Sub cb_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_3.Click
        Dim ls_citycd As String

        If Not (dw_2.RowCount > 0) Then
            Exit Sub
        End If
        '市町村検索

        If dw_2.IsItemNull(dw_2.CurrentRow, "citycd") = False Then
            '市町村コード取得
            ls_citycd = dw_2.GetItemString(dw_2.CurrentRow, "citycd")
        Else
            MessageBox.Show("市町村名を選択してください。", "確認")
            Exit Sub
        End If
        dw_3.Reset()           '町域
        dw_4.Reset()           '事業所

        ' Town rows are fetched for the city code of dw_2's current row, using flag 0 as in
        ' cb_2_Click.
        Call Search_Teldata.f_get_town(sle_tel.Text, ls_citycd, 0, dw_3)    '町域
    End Sub

    Private Sub cb_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_4.Click
        Dim ls_citycd As String
        Dim ls_town As String
        Dim ls_zip As String

        If Not (dw_3.RowCount > 0) Then
            Exit Sub
        End If
        '町域検索

        ls_citycd = dw_2.GetItemString(dw_2.CurrentRow, "citycd")

        ' The city code is read from dw_2's current row so that the office lookup stays within the
        ' last chosen city.
        If dw_3.IsItemNull(dw_3.CurrentRow, "townname") = False Then
            '町域名称取得
            ls_town = dw_3.GetItemString(dw_3.CurrentRow, "townname")
            ' A null zip leaves ls_zip as Nothing, and that is passed to the lookup unchanged.
            If dw_3.IsItemNull(dw_3.CurrentRow, "zip") = False Then
                '郵便番号取得
                ls_zip = dw_3.GetItemString(dw_3.CurrentRow, "zip")
            End If
        Else
            MessageBox.Show("町名を選択してください。", "確認")
            Exit Sub
        End If
        dw_4.Reset()           '事業所

        ' Town name, city code and zip together narrow the office search.
        Call Search_Teldata.f_get_area(sle_tel.Text, ls_town, ls_citycd, _
                        ls_zip, 0, dw_4)    '事業所
    End Sub

    Private Sub cb_tenki_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_tenki.Click
        Dim li_pos As Long
        ' sle_zip may show "100-0001" after a grid click; the hyphen removal below returns
        ' "1000001".
        is_zip = sle_zip.Text   '郵便番号
        ' The texts are joined with no separator: prefecture plus city, then town plus office
        ' name.
        is_add1 = sle_ken.Text + sle_city.Text     '住所
        is_add2 = sle_town.Text + sle_townex.Text   '住所

        ' Set before closing so the caller sees True as soon as the form is gone.
        ibl_rtn = True        '戻りセット

        '「-」は削除する
        li_pos = InStr(is_zip, "-")
        If li_pos > 0 Then
            is_zip = is_zip.Replace("-", "")
        End If

        Me.Close()

    End Sub

    Private Sub dw_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dw_1.Click
        Dim ll_row As Integer
        Dim ls_kencd As String

        '行クリック
        If dw_1.ObjectUnderMouse.RowNumber < 1 Then
            ' Reached when the click is not on a data row, i.e. RowNumber is below 1, such as a
            ' header or blank area.
            Exit Sub
        End If

        ' Making the clicked row current matters because cb_2_Click and the lower handlers read
        ' dw_1.CurrentRow, not the clicked row.
        dw_1.SetRow(dw_1.ObjectUnderMouse.RowNumber)
        ll_row = dw_1.CurrentRow

        '選択された行の反転表示
        dw_1.SelectRow(0, False)
        ' The earlier highlight is cleared first, so only one row shows as selected.
        dw_1.SelectRow(ll_row, True)

        If (ll_row < 1) Then
            Exit Sub
        End If

        ' If kencd is null, ls_kencd stays Nothing and the city lookup still runs with it.
        If dw_1.IsItemNull(ll_row, "kencd") = False Then
            ls_kencd = dw_1.GetItemString(ll_row, "kencd")
        End If
        ' Cities, towns and offices of the previously chosen prefecture are dropped before the new
        ' city list arrives.
        dw_2.Reset()           '市町村
        dw_3.Reset()           '町域
        dw_4.Reset()           '事業所

        Call Search_Teldata.f_get_city(sle_tel.Text, ls_kencd, 1, dw_2)    '市町村検索

        '選択された県の変更
        If dw_1.IsItemNull(ll_row, "kenname") = False Then
            sle_ken.Text = dw_1.GetItemString(ll_row, "kenname") '県名
        Else
            sle_ken.Text = ""
        End If
        ' The lower boxes described the old prefecture, so they are blanked until a new city, town
        ' or office row is clicked.
        sle_city.Text = ""                     '市町村　クリア
        sle_town.Text = ""                     '町域　クリア
        sle_townex.Text = ""                   '事業所　クリア
        sle_zip.Text = ""                      '郵便番号　クリア
    End Sub

    Private Sub dw_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dw_2.Click
        Dim ll_row As Integer
        Dim ls_citycd As String

        '行クリック
        If dw_2.ObjectUnderMouse.RowNumber < 1 Then
            Exit Sub
        End If

        dw_2.SetRow(dw_2.ObjectUnderMouse.RowNumber)
        ll_row = dw_2.CurrentRow

        '選択された行の反転表示
        dw_2.SelectRow(0, False)
        dw_2.SelectRow(ll_row, True)

        If (ll_row < 1) Then
            Exit Sub
        End If

        ' A null citycd leaves ls_citycd as Nothing and the town lookup runs anyway.
        If dw_2.IsItemNull(ll_row, "citycd") = False Then
            ls_citycd = dw_2.GetItemString(ll_row, "citycd")
        End If
        dw_3.Reset()           '町域
        dw_4.Reset()           '事業所

        Call Search_Teldata.f_get_town(sle_tel.Text, ls_citycd, 1, dw_3)    '町域検索

        '選択された市町村の変更
        If dw_2.IsItemNull(dw_2.CurrentRow, "cityname") = False Then
            sle_city.Text = dw_2.GetItemString(dw_2.CurrentRow, "cityname") '市町村名
        Else
            sle_city.Text = ""
        End If
        ' Town, office and zip boxes belonged to the previous city and are blanked.
        sle_town.Text = ""                     '町域　クリア
        sle_townex.Text = ""                     '事業所　クリア
        sle_zip.Text = ""                     '郵便番号　クリア
    End Sub

    Private Sub dw_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dw_3.Click
        Dim ll_row As Integer
        Dim ls_citycd As String
        Dim ls_town As String
        Dim ls_zip As String
        Dim ll_len As Integer
        Dim ll_len2 As Integer

        '行クリック
        If dw_3.ObjectUnderMouse.RowNumber < 1 Then
            Exit Sub
        End If

        dw_3.SetRow(dw_3.ObjectUnderMouse.RowNumber)
        ll_row = dw_3.CurrentRow

        '選択された行の反転表示
        dw_3.SelectRow(0, False)
        dw_3.SelectRow(ll_row, True)

        If (ll_row < 1) Then
            Exit Sub
        End If
        '検索用市町村コード
        If dw_2.IsItemNull(dw_2.CurrentRow, "citycd") = False Then
            ' dw_3 rows are not read for a city code; it comes from dw_2's current row, the city
            ' picked one level up.
            ls_citycd = dw_2.GetItemString(dw_2.CurrentRow, "citycd")
        End If
        If dw_3.IsItemNull(ll_row, "townname") = False Then
            ls_town = dw_3.GetItemString(ll_row, "townname")
        End If
        If dw_3.IsItemNull(ll_row, "zip") = False Then
            ls_zip = dw_3.GetItemString(ll_row, "zip")
        End If

        dw_4.Reset()           '事業所

        ' Unlike the dw_1 and dw_2 row clicks, this call passes 0 as the flag.
        Call Search_Teldata.f_get_area(sle_tel.Text, ls_town, ls_citycd, ls_zip, 0, dw_4)    '事業所検索

        sle_town.Text = ls_town     '町域名

        ' In VB a string compared with Nothing treats Nothing and "" alike, so both skip the
        ' formatting and leave sle_zip empty.
        If ls_zip <> Nothing Then

            ll_len = Len(ls_zip)
            ' A hyphen goes after the third character, so "1000001" becomes "100-0001"; a zip of
            ' three characters or fewer is shown blank.
            If ll_len > 3 Then
                ll_len2 = ll_len - 3
                ls_zip = Microsoft.VisualBasic.Left(ls_zip, 3) & "-" & Mid(ls_zip, 4, ll_len - 3)
            Else
                ls_zip = ""
            End If
        End If
        sle_zip.Text = ls_zip     '郵便番号
        ' The office box is blanked because it named an office in the previous town.
        sle_townex.Text = ""                     '事業所　クリア
    End Sub

    Private Sub dw_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dw_4.Click
        Dim ll_row As Integer
        Dim ll_len As Integer
        Dim ll_len2 As Integer
        Dim ls_zip As String

        '行クリック
        If dw_4.ObjectUnderMouse.RowNumber < 1 Then
            Exit Sub
        End If

        dw_4.SetRow(dw_4.ObjectUnderMouse.RowNumber)
        ll_row = dw_4.CurrentRow

        '選択された行の反転表示
        dw_4.SelectRow(0, False)
        dw_4.SelectRow(ll_row, True)

        If (ll_row < 1) Then
            Exit Sub
        End If

        ' sle_zip is overwritten only when this row has a non-empty zip; a null or empty zip keeps
        ' the code set by the dw_3 click.
        If dw_4.IsItemNull(ll_row, "zip") = False Then
            ls_zip = dw_4.GetItemString(ll_row, "zip")
            If ls_zip <> Nothing Then
                ll_len = Len(ls_zip)
                If ll_len > 3 Then
                    ll_len2 = ll_len - 3
                    sle_zip.Text = Microsoft.VisualBasic.Left(ls_zip, 3) & "-" & Mid(ls_zip, 4, ll_len - 3)     '郵便番号
                Else
                    sle_zip.Text = ""     '郵便番号
                End If
            End If

        End If

        ' The office name fills sle_townex, which cb_tenki appends to the town name in is_add2.
        If dw_4.IsItemNull(dw_4.CurrentRow, "areaname") = False Then
            sle_townex.Text = dw_4.GetItemString(dw_4.CurrentRow, "areaname")     '事業所名
        Else
            sle_townex.Text = ""                   '事業所　クリア
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the five address boxes from the current rows of the four grids, moving down one
    ''' level at a time and stopping at the first empty grid after blanking that level and
    ''' everything below. The zip box takes dw_3's zip and is then overwritten by dw_4's zip when
    ''' that row has one. A non-null empty zip blanks the box, a null one leaves it as it was, and a
    ''' zip of three characters or fewer also blanks it.
    ''' </summary>
    Private Sub set_address()
        Dim index As Integer
        Dim ll_len As Integer
        Dim ll_len2 As Integer
        Dim ls_zip As String = ""

        '住所の一番下の階層の内容をセット

        '県までデータあれば県から事業所まで、郵便番号があればセットする。
        '県まではデータがなく郵便のみあればデータがなくても郵便のみセットする。
        '郵便がなくてデータ作成したところが一番下の場合
        'その階層以外をブランクにする。

        If dw_1.RowCount < 1 Then                       '県がなければ
            ' With no prefecture rows, every box is cleared, including a zip typed or set earlier.
            sle_ken.Text = ""
            sle_city.Text = ""                          '市町村　クリアー
            sle_town.Text = ""
            sle_townex.Text = ""
            sle_zip.Text = ""
            Exit Sub
        End If
        index = dw_1.CurrentRow
        If dw_1.IsItemNull(index, "kenname") = True Then
            sle_ken.Text = ""                      '県名　クリアー
        Else
            sle_ken.Text = dw_1.GetItemString(index, "kenname")
        End If

        ' The prefecture name stays; only the city level and below are blanked.
        If dw_2.RowCount < 1 Then                       '市がなければ
            sle_city.Text = ""                          '市町村　クリアー
            sle_town.Text = ""
            sle_townex.Text = ""
            sle_zip.Text = ""
            Exit Sub
        End If
        index = dw_2.CurrentRow
        If dw_2.IsItemNull(dw_2.CurrentRow, "cityname") = True Then
            sle_city.Text = ""                         '市町村名　クリアー
        Else
            sle_city.Text = dw_2.GetItemString(dw_2.CurrentRow, "cityname")
        End If

        If dw_3.RowCount < 1 Then                       '町域がなければ
            sle_town.Text = ""
            sle_townex.Text = ""
            sle_zip.Text = ""
            Exit Sub
        End If

        index = dw_3.CurrentRow
        If dw_3.IsItemNull(dw_3.CurrentRow, "townname") = True Then
            sle_town.Text = ""                      '町域名クリアー
        Else
            sle_town.Text = dw_3.GetItemString(dw_3.CurrentRow, "townname")
        End If
        ' Formatting matches the grid clicks, so "1000001" becomes "100-0001".
        If dw_3.IsItemNull(dw_3.CurrentRow, "zip") = False Then
            ls_zip = dw_3.GetItemString(dw_3.CurrentRow, "zip")
            If ls_zip <> "" Then                          '郵便番号があれば
                ll_len = Len(ls_zip)
                If ll_len > 3 Then
                    ll_len2 = ll_len - 3
                    ls_zip = Microsoft.VisualBasic.Left(ls_zip, 3) & "-" & Mid(ls_zip, 4, ll_len - 3)
                Else
                    ls_zip = ""
                End If
            End If
            sle_zip.Text = ls_zip
        End If

        ' With no office rows, sle_zip keeps the zip taken from dw_3.
        If dw_4.RowCount < 1 Then                       '事業所がなければ
            sle_townex.Text = ""
            Exit Sub
        End If
        index = dw_4.CurrentRow
        If dw_4.IsItemNull(dw_4.CurrentRow, "areaname") = True Then
            sle_townex.Text = ""                      '事業所名クリアー
        Else
            sle_townex.Text = dw_4.GetItemString(dw_4.CurrentRow, "areaname")
        End If
        ' An office row's zip replaces the town's zip, following the same three-character split.
        If dw_4.IsItemNull(dw_4.CurrentRow, "zip") = False Then
            ls_zip = dw_4.GetItemString(dw_4.CurrentRow, "zip")
            If ls_zip <> "" Then                          '郵便番号があれば
                ll_len = Len(ls_zip)
                If ll_len > 3 Then
                    ll_len2 = ll_len - 3
                    ls_zip = Microsoft.VisualBasic.Left(ls_zip, 3) & "-" & Mid(ls_zip, 4, ll_len - 3)
                Else
                    ls_zip = ""
                End If
            End If
            sle_zip.Text = ls_zip
        End If
    End Sub

    Private Sub sle_tel_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles sle_tel.KeyDown
        '電話番号キー押し下げ
        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.Enter      'Enter
                ' Enter only moves focus to cb_search; it does not run the lookup.
                cb_search.Select()
        End Select
    End Sub
End Class
