' Shows a three-level product picker whose DataWindows are chained: picking a row in dw_1
' retrieves dw_2 by that row's id, and picking a row in dw_2 retrieves dw_3 by both parent ids.
' Each retrieve selects a row, then cascades into the next level. When ib_ret is True at load, the
' ii_id fields are searched for in each level to restore an earlier choice. OK copies the dw_3
' row's ids, price and a built name into the public fields and the shared gs_ variables, sets
' ib_rc and closes. The caller reads these fields after the dialog closes.
Imports System.Windows.Forms

Public Class w_lookup_syohin
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Result flag: only the OK handler sets it to True, so it stays False after Cancel or any
    ''' other close.
    ''' </summary>
    Public ib_rc As Boolean = False
    ''' <summary>
    ''' Used both ways: before loading, these hold ids to reselect in dw_1, dw_2 and dw_3; after OK,
    ''' they hold the chosen dw_3 row's hinmei_id, hinsyu_id and id.
    ''' </summary>
    Public ii_id1 As Long
    Public ii_id2 As Long
    Public ii_id3 As Long
    Public il_tanka As Long
    ''' <summary>
    ''' Set on OK to the hinsyu, tokyu and keitai names joined by single spaces, with null names as
    ''' empty text.
    ''' </summary>
    Public is_syohin As String
    ''' <summary>
    ''' The caller must set this before the form loads; Load clears it once the first cascade ends,
    ''' so later retrieves simply pick row 1.
    ''' </summary>
    Public ib_ret As Boolean


#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

#End Region

    ''' <summary>
    ''' Every DataWindow gets its transaction before ue_retrieve_dw1 starts the dw_1 → dw_2 → dw_3
    ''' cascade, because Retrieve needs one.
    ''' </summary>
    Private Sub w_lookup_syohin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.dw_1.SetRowFocusIndicator(gbm_mark)
        Me.dw_2.SetRowFocusIndicator(gbm_mark)
        Me.dw_3.SetRowFocusIndicator(gbm_mark)

        Me.dw_1.SetTransaction(SQLCA)
        Me.dw_2.SetTransaction(SQLCA)
        Me.dw_3.SetTransaction(SQLCA)

        ue_retrieve_dw1()
        ib_ret = False
    End Sub

    ''' <summary>
    ''' If reading or selecting the row under the mouse throws, the same steps are repeated with
    ''' CurrentRow, and a second failure is ignored.
    ''' </summary>
    Private Sub dw_1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dw_1.Click
        Try
            dw_1.SetRow(dw_1.ObjectUnderMouse.RowNumber)

            dw_1.SelectRow(0, False)
            dw_1.SelectRow(dw_1.ObjectUnderMouse.RowNumber, True)
            ue_retrieve_dw2()
        Catch ex As Exception
            Try
                dw_1.SetRow(dw_1.CurrentRow)
                dw_1.SelectRow(0, False)
                dw_1.SelectRow(dw_1.CurrentRow, True)
                ue_retrieve_dw2()
            Catch ex2 As Exception
            End Try
        End Try
    End Sub

    Private Sub dw_1_RowFocusChanged(ByVal sender As Object, ByVal e As Sybase.DataWindow.RowFocusChangedEventArgs) Handles dw_1.RowFocusChanged

    End Sub

    ''' <summary>
    ''' If Retrieve returns 0 or less, the method exits before ue_retrieve_dw2, so dw_2 and dw_3
    ''' keep their current rows.
    ''' </summary>
    Private Sub ue_retrieve_dw1()
        Dim ll_row As Integer

        ll_row = dw_1.Retrieve()
        If ll_row <= 0 Then
            Exit Sub
        End If

        If ib_ret = True Then
            ' Searches rows 1 to the retrieved count. For example, with 12 rows and ii_id1 = 37, a
            ' match at row 4 selects row 4; no match returns 0, which falls back to row 1.
            ll_row = dw_1.FindRow(" id = " & ii_id1.ToString, 1, ll_row)

            If ll_row > 0 Then
                dw_1.SetRow(ll_row)
                dw_1.ScrollToRow(ll_row)
                dw_1.SelectRow(0, False)
                dw_1.SelectRow(ll_row, True)
                ' The id is cleared once it has been used, so a later reselect cannot match it
                ' again.
                ii_id1 = 0
            Else
                Try
                    dw_1.SetRow(1)
                    dw_1.ScrollToRow(1)
                    dw_1.SelectRow(0, False)
                    dw_1.SelectRow(1, True)
                Catch ex As Exception

                End Try
            End If
        Else
            ' The Try ignores a failure to select row 1.
            Try
                dw_1.SetRow(1)
                dw_1.ScrollToRow(1)
                dw_1.SelectRow(0, False)
                dw_1.SelectRow(1, True)
            Catch ex As Exception

            End Try
        End If

        ue_retrieve_dw2()
    End Sub

    Private Sub dw_2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dw_2.Click
        Dim al_row As Integer

        Try
            dw_2.SetRow(dw_2.ObjectUnderMouse.RowNumber)
            al_row = dw_2.ObjectUnderMouse.RowNumber

            dw_2.SelectRow(0, False)
            dw_2.SelectRow(al_row, True)
            ue_retrieve_dw3()
        Catch ex As Exception
            Try
                dw_2.SetRow(dw_2.CurrentRow)
                al_row = dw_2.CurrentRow
                dw_2.SelectRow(0, False)
                dw_2.SelectRow(al_row, True)
                ue_retrieve_dw3()
            Catch ex2 As Exception
            End Try
        End Try
    End Sub

    Private Sub dw_2_RowFocusChanged(ByVal sender As Object, ByVal e As Sybase.DataWindow.RowFocusChangedEventArgs) Handles dw_2.RowFocusChanged

    End Sub

    Private Sub ue_retrieve_dw2()
        Dim al_row As Integer
        Dim ll_id As Long

        ' The id comes from dw_1's current row, not the highlighted one; the selection code above
        ' keeps them the same. The Double value is converted to Long for Retrieve.
        ll_id = dw_1.GetItemDouble(dw_1.CurrentRow, "id")
        al_row = dw_2.Retrieve(ll_id)
        If al_row <= 0 Then
            ' With no dw_2 rows, dw_3 is retrieved again with both arguments set to 0. This
            ' replaces its rows so they no longer match the previous dw_2 parent.
            dw_3.Retrieve(0, 0)
            Exit Sub
        End If

        '最後に選択していたデータを再選択する
        If ib_ret = True Then
            al_row = dw_2.FindRow(" id = " & ii_id2.ToString, 1, al_row)
            If al_row > 0 Then
                dw_2.SetRow(al_row)
                dw_2.ScrollToRow(al_row)
                dw_2.SelectRow(0, False)
                dw_2.SelectRow(al_row, True)
                ii_id2 = 0
            Else
                Try
                    dw_2.SetRow(1)
                    dw_2.ScrollToRow(1)
                    dw_2.SelectRow(0, False)
                    dw_2.SelectRow(1, True)
                Catch ex As Exception

                End Try
            End If
        Else
            Try
                dw_2.SetRow(1)
                dw_2.ScrollToRow(1)
                dw_2.SelectRow(0, False)
                dw_2.SelectRow(1, True)
            Catch ex As Exception

            End Try
        End If

        ue_retrieve_dw3()

    End Sub

    Private Sub dw_3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dw_3.Click
        Dim al_row As Integer

        Try
            dw_3.SetRow(dw_3.ObjectUnderMouse.RowNumber)
            al_row = dw_3.ObjectUnderMouse.RowNumber

            dw_3.SelectRow(0, False)
            dw_3.SelectRow(al_row, True)
        Catch ex As Exception
            Try
                dw_3.SetRow(dw_3.CurrentRow)
                al_row = dw_3.CurrentRow
                dw_3.SelectRow(0, False)
                dw_3.SelectRow(al_row, True)
            Catch ex2 As Exception

            End Try
        End Try
    End Sub

    Private Sub dw_3_RowFocusChanged(ByVal sender As Object, ByVal e As Sybase.DataWindow.RowFocusChangedEventArgs) Handles dw_3.RowFocusChanged

    End Sub

    ''' <summary>
    ''' Retrieves dw_3 with the current ids of dw_1 and dw_2, so both parents must have a current
    ''' row. It then restores ii_id3 or selects row 1, in the same way as the other levels.
    ''' </summary>
    Private Sub ue_retrieve_dw3()
        Dim ll_id1 As Long
        Dim ll_id2 As Long
        Dim al_row As Integer

        ll_id1 = dw_1.GetItemDouble(dw_1.CurrentRow, "id")

        ll_id2 = dw_2.GetItemDouble(dw_2.CurrentRow, "id")

        al_row = dw_3.Retrieve(ll_id1, ll_id2)
        If al_row <= 0 Then
            Exit Sub
        End If

        '最後に選択していたデータを再選択する
        If ib_ret = True Then
            al_row = dw_3.FindRow(" id = " & ii_id3.ToString, 1, al_row)
            If al_row > 0 Then
                dw_3.SetRow(al_row)
                dw_3.ScrollToRow(al_row)
                dw_3.SelectRow(0, False)
                dw_3.SelectRow(al_row, True)
                ii_id3 = 0
            Else
                Try
                    dw_3.SetRow(1)
                    dw_3.ScrollToRow(1)
                    dw_3.SelectRow(0, False)
                    dw_3.SelectRow(1, True)
                Catch ex As Exception

                End Try
            End If
        Else
            Try
                dw_3.SetRow(1)
                dw_3.ScrollToRow(1)
                dw_3.SelectRow(0, False)
                dw_3.SelectRow(1, True)
            Catch ex As Exception

            End Try
        End If

    End Sub


    ''' <summary>
    ''' Closes the form without touching ib_rc, so the caller sees False.
    ''' </summary>
    Private Sub cb_cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb_cancel.Click
        Close()

    End Sub

    Private Sub cb_ok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb_ok.Click
        '選択された行を優先する
        Dim ls_tokyu As String
        Dim ls_keitai As String
        Dim ls_syu As String
        Dim ls_bun As String
        Dim ll_selrow As Integer
        ' The current row of dw_3 decides the result; 0 or less means nothing is chosen, so the
        ' user is told and focus returns to dw_3.
        ll_selrow = dw_3.CurrentRow

        If ll_selrow <= 0 Then
            MessageBox.Show("商品が選択されていません。")
            dw_3.Select()
            Exit Sub
        End If
        ' Each id is stored in the public field and also copied to its gs_ variable.
        ii_id1 = dw_3.GetItemDouble(ll_selrow, "hinmei_id")
        gs_bunselect = ii_id1
        ii_id2 = dw_3.GetItemDouble(ll_selrow, "hinsyu_id")
        gs_syoselect = ii_id2
        ii_id3 = dw_3.GetItemDouble(ll_selrow, "id")
        gs_detailselect = ii_id3
        il_tanka = dw_3.GetItemDouble(ll_selrow, "tanka")
        ' Each name is checked with IsItemNull first, so a null column becomes "". For example,
        ' syu "A", a null tokyu and keitai "B" give "A  B", with two spaces.
        If dw_1.IsItemNull(dw_1.CurrentRow, "hinmei_name") = False Then
            ls_bun = dw_1.GetItemString(dw_1.CurrentRow, "hinmei_name")
        Else
            ls_bun = ""
        End If
        If dw_2.IsItemNull(dw_2.CurrentRow, "hinsyu_name") = False Then
            ls_syu = dw_2.GetItemString(dw_2.CurrentRow, "hinsyu_name")
        Else
            ls_syu = ""
        End If
        If dw_3.IsItemNull(ll_selrow, "tokyu_name") = False Then
            ls_tokyu = dw_3.GetItemString(ll_selrow, "tokyu_name")
        Else
            ls_tokyu = ""
        End If
        If dw_3.IsItemNull(ll_selrow, "keitai_name") = False Then
            ls_keitai = dw_3.GetItemString(ll_selrow, "keitai_name")
        Else
            ls_keitai = ""
        End If
        is_syohin = ls_syu & " " & ls_tokyu & " " & ls_keitai
        ib_rc = True
        Close()

    End Sub

    ''' <summary>
    ''' Opens w_master_syohin modally, disposes it, then reloads dw_1. Because ib_ret is False by
    ''' now, each level goes back to row 1.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim w_master_syohin1 As w_master_syohin
        w_master_syohin1 = New w_master_syohin
        w_master_syohin1.ShowDialog()
        w_master_syohin1.Dispose()

        ue_retrieve_dw1()


    End Sub
End Class
