' A search dialog turns up to four optional criteria (a receipt date range, a minimum purchase
' count, a minimum total amount and a product category) into SQL conditions on requester IDs.
' Clicking OK runs one query per filled criterion through wf_add_joken, which turns the returned
' irai_id values into an "id in" list. OK then joins the non-empty conditions with " and " into
' is_filter, sets ib_rc and closes the form. Cancel closes without touching either field, so the
' two public fields carry the result out after the form closes.
Imports Sybase.DataWindow

Public Class w_add_siborikomi
    ''' <summary>
    ''' Each condition has the form "( id in (...) )" with requester IDs, or "( 1 = 0 )" when no
    ''' requester matches. The string is empty when no condition applies.
    ''' </summary>
    Public is_filter As String
    ''' <summary>
    ''' Stays False unless OK runs to the end, so False after closing means the dialog was cancelled
    ''' or dismissed.
    ''' </summary>
    Public ib_rc As Boolean = False

    Public Sub New()
        InitializeComponent()
        AddHandler dw_1.ButtonClicked, AddressOf dw_1_ButtonClicked
    End Sub

    Private Sub w_add_siborikomi_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        dw_1.SetTransaction(SQLCA)
        Call modCommon.f_setblankrow(dw_1, "syohin")

        ' The dialog edits this single inserted row, and cb_ok_Click later reads it through
        ' CurrentRow.
        dw_1.InsertRow(0)

        dw_1.Select()
    End Sub

    Private Sub cb_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_cancel.Click
        Me.Close()
    End Sub

    Private Sub cb_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_ok.Click

        Dim dt_s As Date
        Dim dt_e As Date
        Dim ll_kaisu As Long
        Dim ll_kingaku As Long
        Dim ls_syohin As String
        Dim ls_sql As String
        Dim ls_joken_1 As String
        Dim ls_joken_2 As String
        Dim ls_joken_3 As String
        Dim ls_joken_4 As String
        Dim ll_row As Integer

        dw_1.AcceptText() ' a value still being typed when 検索 is clicked counts too
        ' This is the one row inserted at Load.
        ll_row = dw_1.CurrentRow

        '********************************
        ' 日付範囲
        '********************************
        is_filter = ""

        ' A start date alone gives "uketuke_dt >= start", and both dates give an inclusive
        ' BETWEEN. An end date without a start date is ignored.
        If dw_1.IsItemNull(ll_row, "dt_s") = False Then
            dt_s = dw_1.GetItemDateTime(ll_row, "dt_s")
            If dw_1.IsItemNull(ll_row, "dt_e") = False Then
                dt_e = dw_1.GetItemDateTime(ll_row, "dt_e")
                ' The dates are embedded with Date.ToString, so their text follows the current
                ' culture's format.
                ls_sql = " SELECT irai_id FROM buy " & _
                         "Where ( uketuke_dt between '" & dt_s.ToString & "' and '" & _
                         dt_e.ToString & "') " & _
                         " GROUP BY irai_id "
                Call wf_add_joken(ls_sql, ls_joken_1)
            Else
                ls_sql = " SELECT irai_id FROM buy " & _
                         "Where ( uketuke_dt >= '" & dt_s.ToString & "') " & _
                         " GROUP BY irai_id "
                Call wf_add_joken(ls_sql, ls_joken_1)
            End If
        Else
            ls_joken_1 = ""
        End If

        ' This is the first criterion, so it is assigned without a joining " and ".
        If ls_joken_1 <> "" Then is_filter = ls_joken_1


        '********************************
        ' 回数
        '********************************
        Try
            ' Any exception while reading, converting or querying drops only this criterion.
            ' Convert.ToInt64 rounds a decimal to the nearest integer, with ties going to the even
            ' value, so 2.5 becomes 2.
            ll_kaisu = System.Convert.ToInt64(dw_1.GetItemDecimal(ll_row, "kaisu"))
            ' Keeps requesters with at least that many buy rows, e.g. kaisu 3 matches IDs that
            ' appear three or more times.
            ls_sql = " SELECT irai_id FROM buy " & _
                     " GROUP BY irai_id " & _
                     " HAVING ( count(*) >= " & ll_kaisu.ToString & ") "
            Call wf_add_joken(ls_sql, ls_joken_2)
        Catch ex As Exception
            ls_joken_2 = ""
        End Try

        If ls_joken_2 <> "" Then
            If is_filter <> "" Then
                is_filter = is_filter & " and " & ls_joken_2
            Else
                is_filter = ls_joken_2
            End If
        End If


        '********************************
        ' 金額
        '********************************
        Try
            ll_kingaku = System.Convert.ToInt64(dw_1.GetItemDecimal(ll_row, "amount"))
            ' The amount is compared with each requester's summed syohin_amount, taken from
            ' v_syohin_detail rather than from buy.
            ls_sql = " SELECT irai_id FROM v_syohin_detail " & _
                     " GROUP BY irai_id " & _
                     " HAVING ( sum(syohin_amount) >= " & ll_kingaku.ToString & ") "
            Call wf_add_joken(ls_sql, ls_joken_3)
        Catch ex As Exception
            ls_joken_3 = ""
        End Try

        If ls_joken_3 <> "" Then
            If is_filter <> "" Then
                is_filter = is_filter & " and " & ls_joken_3
            Else
                is_filter = ls_joken_3
            End If
        End If


        '********************************
        ' 商品区分
        '********************************
        Try
            ls_syohin = dw_1.GetItemString(ll_row, "syohin")
            ' A blank or whitespace-only category adds no condition. Single quotes are doubled so
            ' the value stays inside one SQL string literal.
            If Trim(ls_syohin) <> "" Then
                ls_sql = " SELECT v_syohin_detail.irai_id FROM m_syohin, v_syohin_detail " & _
                         " WHERE ( v_syohin_detail.syohin_id = m_syohin.id ) and " & _
                                   " ( ( m_syohin.hinsyu_id = '" & Replace(ls_syohin, "'", "''") & "' ) ) " & _
                         " GROUP BY v_syohin_detail.irai_id "
                Call wf_add_joken(ls_sql, ls_joken_4)
            End If
        Catch ex As Exception
            ls_joken_4 = ""
        End Try

        If ls_joken_4 <> "" Then
            If is_filter <> "" Then
                is_filter = is_filter & " and " & ls_joken_4
            Else
                is_filter = ls_joken_4
            End If
        End If

        ' This is set only after all four criteria have been processed.
        ib_rc = True

        Me.Close()
    End Sub

    Private Sub dw_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dw_1.KeyDown
        ' Enter acts like Tab between columns. In the last column, syohin, it moves focus to the
        ' OK button instead of clicking it.
        If e.KeyCode = Keys.Enter Then
            If dw_1.GetColumnName = "syohin" Then
                If e.KeyCode = Keys.Enter Then
                    Me.cb_ok.Select()
                End If
            Else
                System.Windows.Forms.SendKeys.Send("{TAB}")
                e.Handled = True
            End If

        End If
    End Sub

    Private Sub dw_1_ItemFocusChanged(ByVal sender As Object, ByVal e As Sybase.DataWindow.ItemFocusChangedEventArgs) Handles dw_1.ItemFocusChanged
        ' Selects the existing text of the newly focused cell when that cell is not empty.
        If Not dw_1.CurrentEdit.Empty Then
            dw_1.CurrentEdit.SelectText(0, -1)
        End If
    End Sub

    ''' <summary>
    ''' Runs sql and makes the condition on its irai_id values, e.g. rows 3, 7 and 12 give
    ''' "( id in (3,7,12) )", and no rows give "( 1 = 0 )".
    ''' </summary>
    Private Sub wf_add_joken(ByVal sql As String, ByRef joken As String)
        Dim oDb As GetDb
        Dim ds As DataSet
        Dim dr As DataRow
        Dim ls_irai As String


        oDb = New GetDb
        ' Cleared first because joken is ByRef, so no caller value leaks into the list.
        joken = ""

        ds = oDb.GetDataSet(sql, "buy")

        If ds.Tables(0).Rows.Count > 0 Then
            For Each dr In ds.Tables(0).Rows
                ' Null IDs are skipped so the list never gets empty entries such as "3,,7".
                If IsDBNull(dr("irai_id")) Then Continue For
                ls_irai = dr("irai_id").ToString
                If joken = "" Then
                    joken = ls_irai.ToString
                Else
                    joken = joken & "," & ls_irai.ToString
                End If
            Next
        End If
        ' "( 1 = 0 )" is never true, so a criterion that matched nothing excludes every row once
        ' it is ANDed in. An unused criterion, by contrast, stays empty and adds nothing.
        joken = If(joken = "", "( 1 = 0 )", "( id in (" & joken & ") )")

    End Sub

    Private Sub dw_1_ButtonClicked(ByVal sender As Object, ByVal e As Sybase.DataWindow.ButtonClickedEventArgs)

    End Sub

End Class
