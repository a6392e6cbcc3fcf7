Imports System.Data.Odbc
Imports System.Reflection
Imports Sybase.DataWindow
Imports takuhai_f

''' <summary>
''' Connects the program's connections and makes client 記録一郎 with two destinations, a product (1000 yen) and four
''' history rows of May 2030: A shipped 5/2 (2 × 1000), B shipped 5/11 and paid (1500), A not shipped yet (1000), and
''' B shipped 6/1 (800). Removed again at the end.
''' </summary>
Public Class RecordData
    Implements IDisposable
    ''' <summary>
    ''' Opened once in the constructor and kept open for every test of the class; Q runs through it,
    ''' and Dispose closes it after the final cleanup.
    ''' </summary>
    Friend ReadOnly Db As OdbcConnection
    Friend IraiId As Decimal
    Public Sub New()
        TestDb.Connect()
        Db = TestDb.Odbc()
        Db.Open()
        ' Clearing before inserting removes anything an interrupted earlier run left behind, so
        ' there is one 記録一郎 when the tests look the client up by name.
        Clear()
        ' OdbcScalar yields the single value of the returning clause; CDec turns it into the
        ' decimal id used in the later SQL text.
        IraiId = CDec(Q("insert into m_irainusi (irai_name, irai_kana, irai_zip, irai_add1, irai_add2, irai_tel) values " &
                        "('記録一郎', 'キロクイチロウ', '1500001', '東京都渋谷区', '1-2-3', '03-5555-0001') returning id"))
        ' One batch of statements. The sub-selects by name join each product kind to its category
        ' and the product to its kind, so none of those ids has to be read back. The product's
        ' tanka of 1000 is the price the lookup test expects.
        Q("insert into m_hinmei (hinmei_name) values ('記録分類');" &
          "insert into m_hinsyu (hinmei_id, hinsyu_name) select id, '記録りんご' from m_hinmei where hinmei_name = '記録分類';" &
          "insert into m_syohin (hinmei_id, hinsyu_id, tokyu_name, keitai_name, tanka) select hinmei_id, id, '秀', '5kg', 1000 from m_hinsyu where hinsyu_name = '記録りんご';" &
          "insert into m_todokesaki (irai_id, todoke_name, todoke_kana, todoke_tel, todoke_add1) values (" & IraiId & ", '記録届先A', 'キロクA', '011-0001', '北海道札幌市'), (" & IraiId & ", '記録届先B', 'キロクB', '092-0002', '福岡県福岡市');")
    End Sub
    ' the four history rows, made afresh for each test
    Friend Sub Rows()
        ' Deleting first makes every test start from the same four rows, whatever the previous
        ' test edited or deleted. The values list is joined to the destinations by name, and the
        ' amount is computed as q * p: A gets 2 × 1000 = 2000. A null h gives a row with no
        ' shipping date, and n becomes nyukin_flg, '1' only on B's 5/10 row.
        Q("delete from buy where irai_id = " & IraiId & ";" &
          "insert into buy (irai_id, todoke_id, uketuke_dt, hasou_dt, todoke_name, todoke_tel, todoke_add1, syohin_name1, syohin_su1, syohin_tanka1, syohin_amount1, nyukin_flg) " &
          "select t.irai_id, t.id, u::timestamp, h::timestamp, t.todoke_name, t.todoke_tel, t.todoke_add1, 'りんご', q, p, q * p, n from m_todokesaki t join (values " &
          "('記録届先A', '2030-05-01', '2030-05-02', 2, 1000, '0'), ('記録届先B', '2030-05-10', '2030-05-11', 1, 1500, '1'), ('記録届先A', '2030-05-20', null, 1, 1000, '0')," &
          "('記録届先B', '2030-05-30', '2030-06-01', 1, 800, '0')) v(d, u, h, q, p, n) on t.todoke_name = v.d")
    End Sub
    ''' <summary>
    ''' Used for queries and for statements alike; the result is whatever OdbcScalar returns for the
    ''' batch.
    ''' </summary>
    Friend Function Q(sql As String) As Object
        Return OdbcScalar(Db, sql)
    End Function
    ''' <summary>
    ''' Dependent rows go before the rows they refer to: history, then destinations, then the
    ''' client; products, then kinds, then the category. Everything is matched by the fixed test
    ''' names, not by IraiId, so leftovers of any run are caught.
    ''' </summary>
    Private Sub Clear()
        Q("delete from buy where irai_id in (select id from m_irainusi where irai_name = '記録一郎');" &
          "delete from m_todokesaki where irai_id in (select id from m_irainusi where irai_name = '記録一郎'); delete from m_irainusi where irai_name = '記録一郎';" &
          "delete from m_syohin where hinsyu_id in (select id from m_hinsyu where hinsyu_name = '記録りんご');" &
          "delete from m_hinsyu where hinsyu_name = '記録りんご'; delete from m_hinmei where hinmei_name = '記録分類'")
    End Sub
    ''' <summary>
    ''' As the class fixture, this runs once after the last test of RecordTests.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Clear() : Db.Close()
    End Sub
End Class

''' <summary>
''' 配達記録・請求書印刷: w_main opened from the menu as a user does, the client chosen, its history tab shown; then the
''' history jobs and the invoice (w_seikyusyo) with its print, remarks and zoom. Modal dialogs are answered by a timer.
''' </summary>
Public Class RecordTests
    Implements IClassFixture(Of RecordData), IDisposable
    ''' <summary>
    ''' D is shared across tests. mdi and W are built anew in the constructor, which runs before
    ''' each test.
    ''' </summary>
    Private ReadOnly D As RecordData, mdi As frm_mdi, W As w_main
    Public Sub New(d As RecordData)
        Me.D = d
        ' Restores the four history rows, so each test's row numbers (newest reception first)
        ' hold: row 1 5/30, row 2 5/20, row 3 5/10, row 4 5/01.
        d.Rows()
        gdt_1900 = #1/1/1900#
        mdi = New frm_mdi
        mdi.Show()
        mdi.MenuItem25.PerformClick()   ' 顧客名簿管理 > 顧客名簿管理
        W = mdi.MdiChildren.OfType(Of w_main)().Single()
        ' FindRow searches rows 1 to RowCount for the client's name. Making that row current is
        ' what cb_kiroku then opens the history for.
        W.dw_1.SetRow(W.dw_1.FindRow("irai_name = '記録一郎'", 1, W.dw_1.RowCount))
        W.cb_kiroku.PerformClick()      ' 配達記録・請求書印刷
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closing the MDI parent also closes its children, W among them.
        mdi.Close()
    End Sub

    ' closes the next message box (or dialog) with the answer r
    Private Shared Sub Answer(r As DialogResult)
        ' Must be called before the step that shows the dialog, since the handler is registered
        ' ahead of the modal window. Setting DialogResult closes a modal form with that result.
        WhenShown(Of Form)(Sub(f) f.DialogResult = r)
    End Sub
    Private Shared Function Col(dw As DataWindowControl, c As String) As String
        ' Evaluates the expression on each row from 1 to RowCount and joins the results with
        ' commas. With no rows the result is "", as the Sibori and AddSibori checks rely on.
        Return String.Join(",", Enumerable.Range(1, dw.RowCount).Select(Function(r) dw.Describe("Evaluate('" & c & "', " & r & ")")))
    End Function
    Private Function Db(sql As String) As String
        ' The @id marker is replaced as text before the query runs. Convert.ToString turns a
        ' DBNull result into "".
        Return Convert.ToString(D.Q(sql.Replace("@id", D.IraiId.ToString())))
    End Function
    ' types text into a cell as the screen does (ItemError/ItemChanged, then the buffer)
    Private Sub Edit(row As Integer, col As String, text As String)
        ' The row and column are made current first. ApplyEditText is not public, so it is reached
        ' by reflection with the same row, column and text.
        W.dw_3.SetRow(row) : W.dw_3.SetColumn(col)
        GetType(DataWindowControl).GetMethod("ApplyEditText", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(W.dw_3, {row, col, text})
    End Sub
    Private Function Invoice() As w_seikyusyo
        W.cb_kiroku_seikyu.PerformClick()
        ' Last() takes the most recently opened invoice window, the one the button just created.
        Dim s As w_seikyusyo = Application.OpenForms.OfType(Of w_seikyusyo)().Last()
        ' With the period set to May, the 6/1 shipment lies outside it.
        s.hasou_dts.Value = #5/1/2030# : s.hasou_dte.Value = #5/31/2030#
        s.cb_query.PerformClick()
        Return s
    End Function

    <Fact>
    Public Sub History_shows_the_clients_rows_by_the_date_conditions()
        Assert.Equal("記録一郎", W.lb_kiro_irai_name.Text)
        ' Every row of the client shows, ordered by reception date, newest first.
        Assert.Equal("2030/05/30,2030/05/20,2030/05/10,2030/05/01", Col(W.dw_3, "string(uketuke_dt, 'yyyy/mm/dd')"))
        W.rb_kiroku_haso.Checked = True
        ' By shipping date, 5/2 to 5/11 takes in A's 5/02 shipment and B's 5/11 one. The unshipped
        ' row and the 6/1 row stay out.
        W.dt_kiroku_s.Value = #5/2/2030# : W.dt_kiroku_e.Value = #5/11/2030#
        W.cb_kiroku_view.PerformClick()
        Assert.Equal("記録届先B,記録届先A", Col(W.dw_3, "todoke_name"))   ' both ends of the range count, newest first
        W.cb_kiroku_minyu.Checked = True
        W.cb_kiroku_view.PerformClick()
        ' With the box ticked, only the 5/20 row remains, the one with no shipping date.
        Assert.Equal("2030/05/20", Col(W.dw_3, "string(uketuke_dt, 'yyyy/mm/dd')"))
    End Sub

    ' 追加絞込 on top of 受付日 May 2030, with the dialog set by fill
    Private Function Sibori(fill As Action(Of w_cust_siborikomi)) As String
        ' The base list is all four rows by reception date in May; the dialog's condition narrows
        ' it from there.
        W.rb_kiroku_uke.Checked = True
        W.dt_kiroku_s.Value = #5/1/2030# : W.dt_kiroku_e.Value = #5/31/2030#
        W.cb_kiroku_view.PerformClick()
        ' Registered before the button that opens the dialog; fill sets the conditions and cb_ok
        ' confirms them.
        WhenShown(Of w_cust_siborikomi)(Sub(f)
                                            fill(f)
                                            f.cb_ok.PerformClick()
                                        End Sub)
        W.cb_kiroku_sibori.PerformClick()
        Return Col(W.dw_3, "string(uketuke_dt, 'mm/dd')")
    End Function

    <Fact>
    Public Sub Sibori_narrows_by_destination_unshipped_and_unpaid()
        ' Destination address containing 福岡 keeps B's rows only: 5/30 and 5/10.
        Assert.Equal("05/30,05/10", Sibori(Sub(f)
                                               f.rb_todoke.Checked = True : f.rb_address.Checked = True : f.tx_value.Text = "福岡"
                                           End Sub))
        Assert.Equal("05/20", Sibori(Sub(f) f.rb_mihasou.Checked = True))
        ' The unpaid condition drops only 5/10, the row whose nyukin_flg is '1'.
        Assert.Equal("05/30,05/20,05/01", Sibori(Sub(f) f.rb_minyukin.Checked = True))
    End Sub

    <Fact>
    Public Sub Edit_and_register_saves_the_rows_with_their_amount_and_dates()
        ' Row 4 is the 5/01 row. Entering a quantity of 3 recomputes the amount from the unit
        ' price: 3 × 1000 = 3000.
        Edit(4, "syohin_su1", "3")                ' 5/01: 3 x 1000
        Assert.Equal(3000D, W.dw_3.GetItemDecimal(4, "syohin_amount1"))
        ' Row 2 is 5/20. A time of day is given, yet 272 expects midnight, so only the date part
        ' is saved.
        W.dw_3.SetItemDateTime(2, "hasou_dt", #5/21/2030 3:45:00 PM#)
        W.cb_kiroku_upd.PerformClick()
        Assert.Equal("3000", Db("select syohin_amount1 from buy where irai_id = @id and uketuke_dt = '2030-05-01'"))
        Assert.Equal("2030-05-21 00:00:00", Db("select to_char(hasou_dt, 'YYYY-MM-DD HH24:MI:SS') from buy where irai_id = @id and uketuke_dt = '2030-05-20'"))
        ' Only the two edited rows get koshin_dt; the other two keep it null.
        Assert.Equal("2", Db("select count(*) from buy where irai_id = @id and koshin_dt is not null"))
        Answer(DialogResult.OK)                   ' nothing changed now
        ' With no change pending, ue_update returns False after the message that 274 answers.
        Assert.False(W.ue_update())
    End Sub

    <Fact>
    Public Sub Delete_removes_the_current_row_after_the_question()
        W.dw_3.SetRow(3)                          ' 5/10
        Answer(DialogResult.No)
        W.cb_kiroku_del.PerformClick()
        ' Answering No leaves all four rows in place.
        Assert.Equal(4, W.dw_3.RowCount)
        Answer(DialogResult.Yes)
        W.cb_kiroku_del.PerformClick()
        Assert.Equal("3", Db("select count(*) from buy where irai_id = @id"))
        Assert.Equal("0", Db("select count(*) from buy where irai_id = @id and uketuke_dt = '2030-05-10'"))
    End Sub

    <Fact>
    Public Sub Discount_and_take_away_rows_are_added_and_saved()
        ' The discount row is added after the four history rows, so it is row 5.
        W.cb_kiroku_nebiki.PerformClick()
        Edit(5, "syohin_su1", "1") : Edit(5, "syohin_tanka1", "300")
        W.cb_kiroku_moti.PerformClick()
        ' The row count is 7 before saving. After the save there are 6, since the blank row is
        ' dropped.
        W.dw_3.InsertRow(0)                       ' a row left untouched is not saved
        W.cb_kiroku_upd.PerformClick()
        ' The saved extra rows carry today's reception date: entry_kbn 2 for the discount with 1 ×
        ' 300, and 3 for take-away with amount 0.
        Assert.Equal("2:値引:300,3:持ち帰り:0", Db("select string_agg(entry_kbn || ':' || todoke_name || ':' || syohin_amount1, ',' order by id) from buy where irai_id = @id and entry_kbn <> '1' and uketuke_dt = current_date"))
        Assert.Equal(6, W.dw_3.RowCount)
        ' After the save the last row counts as unmodified, so a later update has nothing left to
        ' write for it.
        Assert.Equal(RowStatus.NotModified, W.dw_3.GetRowStatus(6, DataBuffer.Primary))
    End Sub

    <Fact>
    Public Sub Invoice_shows_the_unpaid_rows_shipped_in_the_period_with_its_options()
        Dim s As w_seikyusyo = Invoice()
        ' Only A's 5/02 row qualifies: shipped in May and unpaid. B's 5/11 row is paid, 5/20 is
        ' unshipped, and 6/1 falls after the period.
        Assert.Equal("2030/05/02", Col(s.dw_1, "hiduke"))
        Assert.Equal("記録届先A 様", s.dw_1.GetItemString(1, "todoke"))
        Assert.Equal(2000.0, s.dw_1.GetItemDouble(1, "seikyu_amount"))
        Assert.Equal("ご請求期間　2030年05月01日 ～ 2030年05月31日", s.dw_1.GetItemString(1, "kikan"))
        s.keisyo_rb2.Checked = True : s.hiduke_rb2.Checked = True : s.kikan_rb2.Checked = True
        ' The second options drop the honorific " 様" and blank the date and the period.
        Assert.Equal("記録届先A,,", s.dw_1.GetItemString(1, "todoke") & "," & s.dw_1.GetItemString(1, "hiduke") & "," & s.dw_1.GetItemString(1, "kikan"))
        s.Close()
    End Sub

    <Fact>
    Public Sub Invoice_print_with_its_copy_goes_to_the_pdf_printer_and_marks_the_rows()
        ' Marks the start, so only PDFs written by this test are picked up.
        Dim t0 As Date = Date.Now
        Dim s As w_seikyusyo = Invoice()
        WhenShown(Of w_seikyusyo_biko)(Sub(f)
                                           f.dw_1.SetItemString(1, "biko1", "12月末までにお振込ください")
                                           f.cb_ok.PerformClick()
                                       End Sub)
        s.cb_biko.PerformClick()
        WhenShown(Of Form)(Sub(f)
                               ' Registered inside the print dialog's handler, so the question
                               ' after printing is answered once the dialog has been accepted.
                               f.AcceptButton.PerformClick()   ' the print dialog
                               Answer(DialogResult.Yes)        ' 請求印刷済みのチェックを入れますか？
                           End Sub)
        s.cb_print.PerformClick()
        Assert.Equal(1, s.dw_1.RowCount)          ' the copy rows are filtered out again
        ' Ordered by reception date, only 5/01, the invoiced row, gets seikyu_flg 1.
        Assert.Equal("1,0,0,0", Db("select string_agg(seikyu_flg, ',' order by uketuke_dt) from buy where irai_id = @id"))
        s.Close()                                 ' the history shows the mark
        Assert.Equal("1", W.dw_3.GetItemString(W.dw_3.FindRow("uketuke_dt = datetime('2030/05/01')", 1, 4), "seikyu_flg"))
        Dim biko As String() = {}                 ' where the remarks stand on the pages of the new PDF
        ' Polls up to 60 × 0.5 s = 30 seconds for the printer's file. pdftotext -bbox writes each
        ' word with its box attributes, and the regex captures those attributes for the remarks
        ' text.
        For i As Integer = 1 To 60
            biko = IO.Directory.GetFiles("/root/PDF", "*.pdf").Where(Function(p) IO.File.GetLastWriteTime(p) >= t0.AddSeconds(-1)).
                Select(Function(p) Process.Start(New ProcessStartInfo("pdftotext", "-bbox """ & p & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True}).StandardOutput.ReadToEnd()).
                SelectMany(Function(o) Text.RegularExpressions.Regex.Matches(o, "<word ([^>]*)>12月末までにお振込ください<").Cast(Of Text.RegularExpressions.Match)().Select(Function(m) m.Groups(1).Value)).ToArray()
            If biko.Length >= 2 Then Exit For
            Threading.Thread.Sleep(500)
        Next
        Assert.Equal(2, biko.Length)              ' on the invoice and on its copy (控), at the same place and scale
        ' Equal attribute text means the same coordinates, so the same place and size on both
        ' pages.
        Assert.Equal(biko(0), biko(1))
    End Sub

    <Fact>
    Public Sub Invoice_remarks_and_zoom_come_from_their_dialogs()
        Dim s As w_seikyusyo = Invoice()
        WhenShown(Of w_seikyusyo_biko)(Sub(f)
                                           f.dw_1.SetItemString(1, "biko2", "振込手数料はご負担ください")
                                           f.cb_ok.PerformClick()
                                       End Sub)
        s.cb_biko.PerformClick()
        Assert.Equal("振込手数料はご負担ください", s.dw_1.GetItemString(1, "biko2"))
        ' Registered before cb_zoom; the dialog's 80 becomes the preview zoom.
        WhenShown(Of w_zoom)(Sub(z)
                                 z.num_zoom.Value = 80
                                 z.cb_ok.PerformClick()
                             End Sub)
        s.cb_zoom.PerformClick()
        Assert.Equal("80", s.dw_1.Describe("datawindow.Print.Preview.Zoom"))
        s.Close()
    End Sub

    <Fact>
    Public Sub Product_button_on_a_history_row_sets_its_product_and_amount()
        For Each c As String In {"hinmei_id", "hinsyu_id", "id"}   ' the row's current product is preselected in the lookup
            ' Row 2 gets the category, kind and product ids of the newest product matching the
            ' fixture's price, grade and form, which 158 created.
            W.dw_3.SetItemDecimal(2, If(c = "id", "syohin_id2", c & "2"), CDec(Db("select " & c & " from m_syohin where tanka = 1000 and tokyu_name = '秀' and keitai_name = '5kg' order by id desc limit 1")))
        Next
        ' With 2 pieces the amount becomes 2 × 1000 = 2000.
        W.dw_3.SetItemDecimal(2, "syohin_su2", 2)
        WhenShown(Of w_lookup_syohin)(Sub(f) f.cb_ok.PerformClick())
        ' The ButtonClicked handler is called directly with row 2 and the button's name; the
        ' lookup's OK keeps the preselected product.
        W.GetType().GetMethod("dw_3_ButtonClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(W, {W.dw_3, New ButtonClickedEventArgs(2, "b_syohin2")})
        Assert.Equal("記録りんご 秀 5kg:2000", W.dw_3.GetItemString(2, "syohin_name2") & ":" & W.dw_3.GetItemString(2, "syohin_amount2"))
    End Sub

    ' ---- the rules the jobs rest on
    <Fact>
    Public Sub Dates_before_1900_are_refused()
        ' The refusal shows a message box first, so its answer is registered before the handler is
        ' called.
        Answer(DialogResult.OK)
        Dim e As New ItemChangedEventArgs(1, "hasou_dt", "1899/12/31")
        W.GetType().GetMethod("dw_3_ItemChanged", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(W, {W.dw_3, e})
        ' Action is read back from the same event object the handler received.
        Assert.Equal(ItemChangedAction.Reject, e.Action)
    End Sub

    <Fact>
    Public Sub Invoice_flag_marks_only_unpaid_rows_shipped_in_the_period()
        Dim s As w_seikyusyo = Invoice()
        Assert.True(s.ue_update())
        ' Ordered by reception date, only 5/01 is both updated and flagged; the other three keep
        ' null koshin_dt and flag 0.
        Assert.Equal("1:1,0:0,0:0,0:0", Db("select string_agg(case when koshin_dt is null then '0' else '1' end || ':' || seikyu_flg, ',' order by uketuke_dt) from buy where irai_id = @id"))
        s.Close()
    End Sub

    <Fact>
    Public Sub Slip_marks_follow_the_print_ticks()
        Assert.Equal("0", W.dw_3.GetItemString(1, "prt_exe"))
        W.dw_3.SetItemString(3, "print_flg", "1")
        ' Ticking row 3 sets prt_ok on that row alone and turns row 1's prt_exe to 1, so prt_exe
        ' reflects the ticks of all rows.
        Assert.Equal("1:0,0,1,0", W.dw_3.GetItemString(1, "prt_exe") & ":" & Col(W.dw_3, "prt_ok"))
    End Sub

    <Fact>
    Public Sub Copy_rows_double_the_invoice_only_while_printing()
        Dim s As w_seikyusyo = Invoice()
        ' An empty filter brings back the copy rows that the invoice keeps filtered out. Each
        ' invoice row then shows with a hikae_kbn 1 twin of the same amount.
        s.dw_1.SetFilter("") : s.dw_1.Filter()
        Assert.Equal("0,1", Col(s.dw_1, "hikae_kbn"))
        Assert.Equal("2000,2000", Col(s.dw_1, "seikyu_amount"))
        s.Close()
    End Sub
End Class
