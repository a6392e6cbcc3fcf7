''' <summary>
''' Edits one product line held in row 1 of dw_1: product ids, names, quantity, unit price and
''' amount. The caller sets il_id3, il_su, il_tanka, il_amount and is_entry_kbn, shows the form, and
''' then reads ib_rc, ib_clear and the fields copied back. Load retrieves the product by il_id3 and
''' lays the passed numbers over it. cb_syohin swaps the product through w_lookup_syohin, and edits
''' to quantity or price keep amount equal to their product through wf_calc_amount. cb_ok checks the
''' row and writes the results back before closing.
''' </summary>
Public Class w_select_2syohin_kiroku

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Becomes True only when cb_ok accepts the row; cancel or closing the window leaves it False,
    ''' so the caller must check it before reading the other fields.
    ''' </summary>
    Public ib_rc As Boolean = False
    Public il_id1 As Long
    Public il_id2 As Long
    Public il_id3 As Long
    Public il_su As Long
    Public il_tanka As Long
    Public il_amount As Long
    Public is_syohin As String
    ''' <summary>
    ''' Only "3" leaves the product and clear buttons usable; any other value, Nothing included,
    ''' disables them in Load.
    ''' </summary>
    Public is_entry_kbn As String
    ''' <summary>
    ''' Set True when OK is pressed with no product and with quantity, price and amount all zero,
    ''' which tells the caller to clear the line; ib_rc is True as well then.
    ''' </summary>
    Public ib_clear As Boolean = False
    Private Sub w_select_2syohin_kiroku_Load( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles MyBase.Load

        Dim ll_rc As Integer

        dw_1.SetTransaction(SQLCA)
        ll_rc = dw_1.Retrieve(il_id3)
        ' Zero rows or an error still leave a row 1 in place through InsertRow, and every later
        ' SetItem and GetItem call on row 1 relies on it.
        If ll_rc <= 0 Then
            dw_1.InsertRow(0)
        End If

        ' The caller's values override the retrieved ones, so a line that was already edited keeps
        ' its own quantity, price and amount.
        dw_1.SetItemDecimal(1, "suryo", il_su)
        dw_1.SetItemDecimal(1, "tanka", il_tanka)
        dw_1.SetItemDecimal(1, "amount", il_amount)

        dw_1.SetColumn("suryo")
        dw_1.CurrentEdit.SelectText(0, -1)
        dw_1.Select()

        If is_entry_kbn <> "3" Then
            cb_syohin.Enabled = False
            cb_clear.Enabled = False
        End If

    End Sub


    Private Sub dw_1_KeyDown( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs _
    ) Handles dw_1.KeyDown
        ' Enter acts like Tab between columns; on amount, the last stop, it moves focus to cb_ok
        ' without clicking it.
        If e.KeyCode = Keys.Enter Then
            If dw_1.GetColumnName = "amount" Then
                cb_ok.Select()
                Return
            Else
                System.Windows.Forms.SendKeys.Send("{TAB}")
                e.Handled = True
                Return
            End If
        End If
    End Sub

    Private Sub dw_1_ItemFocusChanged( _
        ByVal sender As Object, _
        ByVal e As Sybase.DataWindow.ItemFocusChangedEventArgs _
         ) Handles dw_1.ItemFocusChanged

        If dw_1.CurrentEdit.Empty <> True Then
            dw_1.CurrentEdit.SelectText(0, -1)
        End If

    End Sub

    Private Sub cb_cancel_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles cb_cancel.Click

        Me.Close()

    End Sub

    Private Sub cb_clear_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles cb_clear.Click


        ' Reset drops the retrieved row and InsertRow(0) appends a blank one with a null id, so a
        ' following OK takes the no-product path.
        dw_1.Reset()
        dw_1.InsertRow(0)

    End Sub


    Private Sub cb_ok_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles cb_ok.Click

        Dim ls_hinmei_name, ls_hinsyu_name As String
        Dim ls_keitai_name As String
        Dim ls_tokyu_name As String
        Dim flag As Integer

        ' Commits the value still in the editor so the checks below see what was typed.
        dw_1.AcceptText()

        ' flag records whether any of quantity, price or amount is non-zero; for example 0, 0 and
        ' 500 give 1, and with no product the form refuses and stays open.
        flag = 0
        If dw_1.GetItemDouble(1, "suryo") <> 0 Then
            flag = 1
        End If

        If dw_1.GetItemDouble(1, "tanka") <> 0 Then
            flag = 1
        End If

        If dw_1.GetItemDouble(1, "amount") <> 0 Then
            flag = 1
        End If

        If dw_1.IsItemNull(1, "id") And flag = 1 Then
            MessageBox.Show("商品が選択されていません。")
            Return
        End If

        If dw_1.IsItemNull(1, "id") Then
            ib_clear = True
        Else
            il_id1 = dw_1.GetItemDouble(1, "hinmei_id")
            il_id2 = dw_1.GetItemDouble(1, "hinsyu_id")
            il_id3 = dw_1.GetItemDouble(1, "id")
            il_su = dw_1.GetItemDouble(1, "suryo")
            il_tanka = dw_1.GetItemDouble(1, "tanka")
            il_amount = dw_1.GetItemDouble(1, "amount")
            If dw_1.IsItemNull(1, "hinmei_name") = False Then
                ls_hinmei_name = dw_1.GetItemString(1, "hinmei_name")
            Else
                ls_hinmei_name = ""
            End If

            If dw_1.IsItemNull(1, "hinsyu_name") = False Then
                ls_hinsyu_name = dw_1.GetItemString(1, "hinsyu_name")
            Else
                ls_hinsyu_name = ""
            End If

            If dw_1.IsItemNull(1, "tokyu_name") = False Then
                ls_tokyu_name = dw_1.GetItemString(1, "tokyu_name")
            Else
                ls_tokyu_name = ""
            End If
            If dw_1.IsItemNull(1, "keitai_name") = False Then
                ls_keitai_name = dw_1.GetItemString(1, "keitai_name")
            Else
                ls_keitai_name = ""
            End If
            ' Null names become empty strings but their spaces remain, so names A, B, null, D give
            ' "A B  D".
            is_syohin = ls_hinmei_name + " " + ls_hinsyu_name + " " + ls_tokyu_name + " " + ls_keitai_name
        End If
        ib_rc = True
        Me.Close()

    End Sub

    Private Sub cb_syohin_Click( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles cb_syohin.Click

        Dim ls_syohin As String
        Dim lw_window As w_lookup_syohin
        Dim ib_ret As Boolean
        Dim ii_id1, ii_id2, ii_id3 As Long
        Dim ll_rc As Integer

        ' The current product ids go to the lookup window, with ib_ret False when row 1 has no
        ' product.
        If dw_1.IsItemNull(1, "id") Then
            ib_ret = False
        Else
            ib_ret = True
            ii_id1 = dw_1.GetItemDouble(1, "hinmei_id")
            ii_id2 = dw_1.GetItemDouble(1, "hinsyu_id")
            ii_id3 = dw_1.GetItemDouble(1, "id")
        End If

        lw_window = New w_lookup_syohin
        lw_window.ib_ret = ib_ret
        lw_window.ii_id1 = ii_id1
        lw_window.ii_id2 = ii_id2
        lw_window.ii_id3 = ii_id3

        lw_window.ShowDialog()

        If lw_window.ib_rc = False Then
            lw_window.Dispose()
            Return
        End If

        ls_syohin = lw_window.is_syohin
        ii_id3 = lw_window.ii_id3
        lw_window.Dispose()

        ' Retrieve replaces row 1, so the price is the one loaded for the new product. The quantity
        ' typed so far is kept and the amount worked out again.
        dw_1.AcceptText()
        Dim ld_su As Decimal = dw_1.GetItemDecimal(1, "suryo")
        ll_rc = dw_1.Retrieve(ii_id3)
        dw_1.SetItemDecimal(1, "suryo", ld_su)
        wf_calc_amount(1)

        dw_1.SetColumn("suryo")
        dw_1.CurrentEdit.SelectText(0, -1)
        dw_1.Select()

    End Sub


    Private Sub dw_1_ItemChanged( _
        ByVal sender As Object, _
        ByVal e As Sybase.DataWindow.ItemChangedEventArgs _
        ) Handles dw_1.ItemChanged

        Dim ls_colname As String

        ' Only quantity and price trigger the recalculation; a typed amount stays until one of
        ' them changes.
        ls_colname = DirectCast(e, Sybase.DataWindow.ItemEventArgs).ColumnName
        Select Case ls_colname
            Case "suryo", "tanka"
                wf_calc_amount(DirectCast(e, Sybase.DataWindow.ItemEventArgs).RowNumber)
        End Select

    End Sub

    ''' <summary>
    ''' Recomputes amount on the given row as quantity times price, for example 3 and 120 give 360.
    ''' If AcceptText fails, the pending edit is rejected and amount keeps its old value.
    ''' </summary>
    Private Sub wf_calc_amount(ByVal row As Integer)

        Dim ll_suryo, ll_tanka As Double
        Dim r As Integer = row
        Dim ld_amount As Double

        If Not dw_1.AcceptText() Then
            Return
        End If

        ll_suryo = dw_1.GetItemDouble(r, "suryo")
        ll_tanka = dw_1.GetItemDouble(r, "tanka")

        ld_amount = ll_suryo * ll_tanka
        dw_1.SetItemDouble(r, "amount", ld_amount)

    End Sub

End Class
