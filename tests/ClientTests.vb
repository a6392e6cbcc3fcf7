Imports System.Data.Odbc
Imports System.Reflection
Imports Sybase.DataWindow
Imports takuhai_f

''' <summary>
''' Connects the program's connections and makes clients 名簿一郎 (two destinations アオキ/イトウ) and 名簿二郎, a product
''' 名簿みかん 秀 5kg and three m_zip rows 999000x. Removed again at the end.
''' </summary>
Public Class ClientData
    Implements IDisposable
    ''' <summary>
    ''' This is the fixture's own ODBC connection, kept open from construction until Dispose. Q uses
    ''' it to seed, reset and query the tables.
    ''' </summary>
    Friend ReadOnly Db As OdbcConnection
    ''' <summary>
    ''' These are the ids returned when the product chain is created. Tests use them to preset the
    ''' lookup's last choice and to compare the stored ids.
    ''' </summary>
    Friend Hinmei, Hinsyu, Syohin As Long
    ''' <summary>
    ''' Clear runs before the inserts, so rows left by an interrupted earlier run do not double the
    ''' data.
    ''' </summary>
    Public Sub New()
        TestDb.Connect()
        Db = TestDb.Odbc()
        Db.Open()
        Clear()
        ' The destination insert cross-joins m_irainusi with a VALUES list and is filtered to
        ' 名簿一郎. That client gets both destinations, and 名簿二郎 gets none.
        Q("insert into m_irainusi (irai_name, irai_kana, irai_tel, irai_add1, tyukaisya, memo) values ('名簿一郎', 'メイボイチロウ', '099-9001', '名簿県一郎市', '名簿仲介一', '名簿メモ一')," &
          "('名簿二郎', 'メイボジロウ', '099-9002', '名簿県二郎市', '名簿仲介二', '名簿メモ二');" &
          "insert into m_todokesaki (irai_id, todoke_name, todoke_kana, todoke_tel, todoke_add1, memo1) select id, n, k, t, a, m from m_irainusi, (values " &
          "('名簿届先A', 'アオキ', '011-1111', '北海道札幌市', '冷蔵'), ('名簿届先B', 'イトウ', '092-2222', '福岡県福岡市', '午前')) v(n, k, t, a, m) where irai_name = '名簿一郎';" &
          "insert into m_zip values ('9990001', 'テスト県', '試験市', '一番町', 'テスト県試験市一番町'), ('9990001', 'テスト県', '試験市', '二番町', " &
          "'テスト県試験市二番町'), ('9990002', 'テスト県', '試験市', '三番町', 'テスト県試験市三番町')")
        ' Each insert uses RETURNING id. The species row points to the category, and the product
        ' row points to both, so the order of these three inserts matters.
        Hinmei = CLng(Q("insert into m_hinmei (hinmei_name) values ('名簿分類') returning id"))
        Hinsyu = CLng(Q("insert into m_hinsyu (hinmei_id, hinsyu_name) values (" & Hinmei & ", '名簿みかん') returning id"))
        Syohin = CLng(Q("insert into m_syohin (hinmei_id, hinsyu_id, tokyu_name, keitai_name, tanka) values (" & Hinmei & ", " & Hinsyu & ", '秀', '5kg', 3000) returning id"))
    End Sub
    Friend Function Q(sql As String) As Object
        Return OdbcScalar(Db, sql)
    End Function
    Private Sub Clear()
        ' Child rows are deleted before their parents: destinations before clients, and products
        ' before species before categories. The name patterns also remove clients that tests add,
        ' such as 名簿三郎. In 999000_ the underscore matches exactly one character.
        Q("delete from m_todokesaki where irai_id in (select id from m_irainusi where irai_name like '名簿%'); delete from m_irainusi where irai_name like '名簿%';" &
          "delete from m_syohin where hinsyu_id in (select id from m_hinsyu where hinsyu_name = '名簿みかん'); delete from m_hinsyu where hinsyu_name = '名簿みかん';" &
          "delete from m_hinmei where hinmei_name = '名簿分類'; delete from m_zip where zip like '999000_'")
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        Clear() : Db.Close()
    End Sub
End Class

''' <summary>
''' 顧客名簿管理: w_main opened from the menu; the client and destination jobs through its buttons, search bars and the
''' dialogs they open. Modal dialogs are answered by a timer; typing goes through the DataWindow's in-place editor.
''' </summary>
Public Class ClientTests
    Implements IClassFixture(Of ClientData), IDisposable
    ''' <summary>
    ''' xUnit shares one ClientData across the whole class but makes a new instance of this class
    ''' for each test. So every test gets a fresh frm_mdi and w_main over the same database rows.
    ''' </summary>
    Private ReadOnly D As ClientData, mdi As frm_mdi, W As w_main
    ''' <summary>
    ''' Exceptions thrown in a timer tick would not reach the test method. The dialog handler stores
    ''' them here, and Check rethrows them after the blocking call has returned.
    ''' </summary>
    Private Shared Failed As Exception
    Public Sub New(d As ClientData)
        Me.D = d
        ' Undoes what tests change on the seeded destinations. It also removes the copies a client
        ' makes of itself as a destination (irai_kbn '1'), so the tests do not depend on the order
        ' they run in.
        D.Q("update m_todokesaki set print_flg = '0', print_su = 0, biko = null, syohin_id1 = null, syohin_name1 = null, syohin_name2 = null, syohin_id2 = null, todoke_name2 = null " &
            "where todoke_name like '名簿届先%'; delete from m_todokesaki where irai_kbn = '1' and todoke_name like '名簿%'")
        mdi = New frm_mdi With {.WindowState = FormWindowState.Normal, .Size = New Drawing.Size(1280, 1000)}
        mdi.Show()
        mdi.MenuItem25.PerformClick()   ' 顧客名簿管理 > 顧客名簿管理
        W = mdi.MdiChildren.OfType(Of w_main)().Single()
        ' Both "all" options are selected so the two lists start unfiltered.
        W.rb_iraiall.Checked = True : W.rb_todoall.Checked = True
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        mdi.Close()
    End Sub

    ' runs act on the next modal dialog of type T while the code waits in ShowDialog; a failure closes it
    Private Shared Sub WhenShown(Of T As Form)(act As Action(Of T))
        ' Polls every 200 ms for the first visible modal form of type T. The timer is stopped
        ' before act runs, so it handles exactly one dialog. Like OnModal, this must be set up
        ' before the click that blocks.
        Dim tm As New Timer With {.Interval = 200}
        AddHandler tm.Tick, Sub()
                                Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Modal AndAlso x.Visible)
                                If f Is Nothing Then Return
                                tm.Stop()
                                Try
                                    act(f)
                                Catch ex As Exception
                                    ' Closing the dialog lets ShowDialog return, so the test
                                    ' reaches Check, which reports the stored error.
                                    Failed = ex : f.Close()
                                End Try
                            End Sub
        tm.Start()
    End Sub
    ' presses the first button (はい/OK) of the next message box; Mono's message box leaves DialogResult unset on it
    Private Shared Sub Answer()
        ' T is Form, so this matches any modal window. Buttons yields a form's own buttons before
        ' those of nested containers.
        WhenShown(Of Form)(Sub(f) Buttons(f).First().PerformClick())
    End Sub
    Private Shared Function Buttons(c As Control) As IEnumerable(Of Button)
        ' Collects buttons depth-first: the direct child buttons first, then those of each child
        ' control in turn.
        Return c.Controls.OfType(Of Button)().Concat(c.Controls.Cast(Of Control)().SelectMany(Function(x) Buttons(x)))
    End Function
    Private Shared Sub Check()
        ' Failed is shared and static, so it is cleared before the throw. Otherwise an old failure
        ' would be reported again by the next test.
        Dim ex As Exception = Failed
        Failed = Nothing
        If ex IsNot Nothing Then Throw New Exception("in the dialog", ex)
    End Sub
    Private Shared Function Col(dw As DataWindowControl, c As String) As String
        ' Evaluates the expression on each row through Describe and joins the results with commas.
        ' An empty list gives "", which tests compare against directly.
        Return String.Join(",", Enumerable.Range(1, dw.RowCount).Select(Function(r) dw.Describe("Evaluate('" & c & "', " & r & ")")))
    End Function
    ' types text into a column through the editor the control shows for it, and leaves the cell
    Private Shared Sub Type(dw As DataWindowControl, c As String, text As String)
        dw.SetColumn(c)
        c = dw.Controls.OfType(Of TextBox)().First().Text     ' reading it moves the editor to the cell
        ' Takes the first visible TextBox or ComboBox, so dropdown columns are typed the same way
        ' as text columns. If AcceptText returns False, the value was rejected and the test fails
        ' here.
        dw.Controls.Cast(Of Control)().First(Function(x) x.Visible AndAlso (TypeOf x Is TextBox OrElse TypeOf x Is ComboBox)).Text = text
        Assert.True(dw.AcceptText())
    End Sub
    Private Shared Sub Raise(dw As DataWindowControl, m As String, ParamArray a As Object())
        ' This is a reflection call like Hook. A misspelled method name fails with a
        ' NullReferenceException.
        GetType(DataWindowControl).GetMethod(m, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(dw, a)
    End Sub
    ' moves the mouse over dw until what is under it passes over
    Private Shared Function MouseTo(dw As DataWindowControl, over As Func(Of ObjectAtPointer, Boolean)) As Drawing.Point
        ' Refresh lays the control out so that ObjectUnderMouse is current. The scan goes row by
        ' row from the top, in steps of 8 px across and 4 px down, and returns the first point
        ' that passes.
        dw.Refresh()
        For y As Integer = 0 To dw.Height Step 4
            For x As Integer = 0 To dw.Width Step 8
                Raise(dw, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, x, y, 0))
                If over(dw.ObjectUnderMouse) Then Return New Drawing.Point(x, y)
            Next
        Next
        Throw New Exception("nothing such under the mouse")
    End Function
    Private Function Db(sql As String) As String
        Return Convert.ToString(D.Q(sql))
    End Function
    Private Sub Pick(name As String)
        ' FindRow's expression puts the name in single quotes, so names passed here must not
        ' contain one.
        W.dw_1.SetRow(W.dw_1.FindRow("irai_name = '" & name & "'", 1, W.dw_1.RowCount))
    End Sub
    Private Sub Destinations(name As String)
        Pick(name)
        W.Button1.PerformClick()          ' 届け先選択
        ' DoEvents lets the pending messages from the button run before the test looks at Panel2
        ' and dw_2.
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub Register_lists_the_clients_and_the_current_client_brings_its_destinations()
        Assert.Contains("名簿一郎", Col(W.dw_1, "irai_name"))
        Pick("名簿一郎")
        Assert.Equal("名簿一郎", W.lb_uke_irai_name.Text)
        Assert.Equal("名簿届先A,名簿届先B", Col(W.dw_2, "todoke_name"))
    End Sub

    <Fact>
    Public Sub Clients_are_searched_by_name_tel_kana_address_intermediary_and_memo()
        ' Each pair is a search option and a value. The test expects exactly 名簿二郎, which relies on
        ' no other client matching these values.
        For Each s In {(W.rb_irainame, "名簿二"), (W.rb_iraitel, "099-9002"), (W.rb_iraifuri, "メイボジ"), (W.rb_iraiadd, "二郎市"),
                       (W.rb_tyukai, "仲介二"), (W.rb_memo, "メモ二")}
            s.Item1.Checked = True
            W.txt_iraival.Text = s.Item2
            Assert.Equal("名簿二郎", Col(W.dw_1, "irai_name"))
        Next
        W.rb_irainame.Checked = True
        W.txt_iraival.Text = "名簿'"   ' an apostrophe is searched for like any other character
        Assert.Equal("", Col(W.dw_1, "irai_name"))
        W.rb_iraiall.Checked = True
        Assert.Contains("名簿一郎", Col(W.dw_1, "irai_name"))
        Assert.Equal("", W.txt_iraival.Text)
    End Sub

    <Fact>
    Public Sub Fifty_sounds_keypad_keeps_the_clients_whose_reading_starts_with_the_kana()
        ' cb_me presses the kana メ. The list must keep both seeded clients, and every reading must
        ' start with that kana.
        WhenShown(Of w_50on)(Sub(f)
                                 f.cb_me.PerformClick()
                                 f.cb_ok.PerformClick()
                             End Sub)
        W.cb_irai_50.PerformClick()
        Check()
        Assert.Contains("名簿一郎", Col(W.dw_1, "irai_name"))
        Assert.Contains("名簿二郎", Col(W.dw_1, "irai_name"))
        Assert.All(Col(W.dw_1, "irai_kana").Split(","c), Sub(k) Assert.StartsWith("メ", k))
    End Sub

    <Fact>
    Public Sub New_client_takes_its_address_from_the_postal_codes_and_is_stored_and_chosen()
        Dim cands, one, reverse, saved As String
        ' Runs the whole new-client dialog. The results are stored in locals and checked after
        ' ShowDialog returns, because an assertion failing inside is caught and rethrown by Check.
        WhenShown(Of w_master_irainusi)(Sub(f)
                                            Type(f.dw_1, "irai_zip", "9990001")       ' two towns: listed as candidates
                                            cands = Col(f.dw_2, "town")
                                            Assert.Equal("選択", f.dw_2.Describe("b_select.text"))
                                            Raise(f.dw_2, "RaiseButtonClicked", 2, "b_select")
                                            Assert.Equal("二番町", f.dw_1.GetItemString(1, "irai_add2"))
                                            Type(f.dw_1, "irai_zip", "9990002")       ' one town: taken at once
                                            one = f.dw_1.GetItemString(1, "irai_add1") & f.dw_1.GetItemString(1, "irai_add2")
                                            f.cb_gyakuhiki.PerformClick()             ' 逆引検索 on 住所１
                                            reverse = Col(f.dw_2, "town")
                                            Type(f.dw_1, "irai_name", "名簿三郎")
                                            Type(f.dw_1, "irai_kana", "メイボサブロウ")
                                            f.cb_update.PerformClick()
                                            saved = Db("select irai_name || irai_zip || irai_add1 || irai_add2 from m_irainusi where irai_kana = 'メイボサブロウ'")
                                            Assert.True(f.dw_1.IsItemNull(1, "irai_name"))    ' blank for the next one
                                            f.cb_close.PerformClick()
                                        End Sub)
        W.cb_irai_new.PerformClick()
        Check()
        Assert.Equal("一番町,二番町", cands)
        Assert.Equal("テスト県試験市三番町", one)
        Assert.Equal("一番町,二番町,三番町", reverse)
        Assert.Equal("名簿三郎9990002テスト県試験市三番町", saved)
        ' After saving, the new client becomes the current row of the main list.
        Assert.Equal("名簿三郎", W.dw_1.GetItemString(W.dw_1.CurrentRow, "irai_name"))
    End Sub

    <Fact>
    Public Sub Deleting_a_client_removes_it_with_its_destinations()
        ' Inserted directly in the database, so Retrieve is needed before the list shows it.
        ' Answer is queued before the delete to press はい on the confirmation.
        D.Q("insert into m_irainusi (irai_name, irai_kana) values ('名簿四郎', 'メイボシロウ'); insert into m_todokesaki (irai_id, todoke_name) select id, '名簿四郎の届先' from m_irainusi where irai_name = '名簿四郎'")
        W.dw_1.Retrieve()
        Pick("名簿四郎")
        Answer()
        W.cb_irai_delete.PerformClick()
        Check()
        Assert.Equal("0|0", Db("select (select count(*) from m_irainusi where irai_name = '名簿四郎') || '|' || (select count(*) from m_todokesaki where todoke_name = '名簿四郎の届先')"))
        Assert.DoesNotContain("名簿四郎", Col(W.dw_1, "irai_name"))
    End Sub

    <Fact>
    Public Sub Destinations_open_for_the_chosen_client_and_step_to_the_next_and_previous_client()
        Destinations("名簿一郎")
        Assert.True(W.Panel2.Visible)
        Assert.Equal("名簿届先A,名簿届先B", Col(W.dw_2, "todoke_name"))
        ' The next client's name is read before clicking, because stepping moves CurrentRow.
        Dim nxt As String = W.dw_1.GetItemString(W.dw_1.CurrentRow + 1, "irai_name")
        W.b_irai_next.PerformClick()
        Assert.Equal(nxt, W.lb_uke_irai_name.Text)
        W.b_irai_pre.PerformClick()
        Assert.Equal("名簿一郎", W.lb_uke_irai_name.Text)
        Assert.Equal(2, W.dw_2.RowCount)
    End Sub

    <Fact>
    Public Sub Destinations_are_searched_by_the_fields_and_by_the_first_kana()
        Destinations("名簿一郎")
        For Each s In {(W.rb_todoname, "届先B"), (W.rb_todotel, "092"), (W.rb_todohuri, "イト"), (W.rb_todoadd, "福岡"), (W.rb_todomemo, "午前")}
            s.Item1.Checked = True
            W.txt_todoval.Text = s.Item2
            Assert.Equal("名簿届先B", Col(W.dw_2, "todoke_name"))
        Next
        ' Selecting "all" drops the text filter first. Then the kana ア keeps only アオキ, which is
        ' 名簿届先A.
        W.rb_todoall.Checked = True
        WhenShown(Of w_50on)(Sub(f)
                                 f.cb_a.PerformClick()
                                 f.cb_ok.PerformClick()
                             End Sub)
        W.cb_todoke_50.PerformClick()
        Check()
        Assert.Equal("名簿届先A", Col(W.dw_2, "todoke_name"))
    End Sub

    <Fact>
    Public Sub New_destination_is_stored_for_the_client_and_chosen()
        Destinations("名簿二郎")
        Dim header As String = ""
        WhenShown(Of w_master_todokesaki)(Sub(f)
                                              header = f.dw_1.GetItemString(1, "irainusi")
                                              f.dw_1.SetItemString(1, "todoke_name", "名簿二郎の届先")
                                              f.dw_1.SetItemString(1, "todoke_zip", "9990002")
                                              f.cb_update.PerformClick()
                                              f.cb_close.PerformClick()
                                          End Sub)
        W.cb_todoke_new.PerformClick()
        Check()
        Assert.Equal("名簿二郎", header)
        Assert.Equal("名簿二郎9990002", Db("select m.irai_name || t.todoke_zip from m_todokesaki t join m_irainusi m on m.id = t.irai_id where t.todoke_name = '名簿二郎の届先'"))
        Assert.Equal("名簿二郎の届先", W.dw_2.GetItemString(W.dw_2.CurrentRow, "todoke_name"))
    End Sub

    <Fact>
    Public Sub Deleting_a_destination_removes_only_that_row()
        ' A third destination is added so the test can show that the other two survive the delete.
        D.Q("insert into m_todokesaki (irai_id, todoke_name, todoke_kana) select id, '名簿届先C', 'ウエダ' from m_irainusi where irai_name = '名簿一郎'")
        Destinations("名簿一郎")
        W.dw_2.SetRow(W.dw_2.FindRow("todoke_name = '名簿届先C'", 1, W.dw_2.RowCount))
        Answer()
        W.cb_todoke_delete.PerformClick()
        Check()
        Assert.Equal("名簿届先A,名簿届先B", Col(W.dw_2, "todoke_name"))
        Assert.Equal("0", Db("select count(*) from m_todokesaki where todoke_name = '名簿届先C'"))
    End Sub

    <Fact>
    Public Sub The_client_is_added_as_its_own_destination_once()
        Destinations("名簿一郎")
        ' The first click copies the client's kana and tel into a new destination. The second
        ' click only shows the notice, so the count stays at 1.
        W.cb_uke_add_irai.PerformClick()
        Assert.Equal("名簿一郎", W.dw_2.GetItemString(W.dw_2.CurrentRow, "todoke_name"))
        Answer()                 ' 既に依頼主は届け先に登録されています。
        W.cb_uke_add_irai.PerformClick()
        Check()
        Assert.Equal("1|メイボイチロウ|099-9001", Db("select count(*) || '|' || max(todoke_kana) || '|' || max(todoke_tel) from m_todokesaki where todoke_name = '名簿一郎' and irai_kbn = '1'"))
    End Sub

    <Fact>
    Public Sub Shipping_marks_are_saved_when_the_row_or_the_tab_changes()
        Destinations("名簿一郎")
        W.dw_2.SetRow(1)
        Raise(W.dw_2, "ApplyEditText", 1, "print_flg", "1")   ' ticking the box makes one copy
        Type(W.dw_2, "biko", "名簿備考")
        Type(W.dw_2, "syohin_su1", "3")
        ' Ticking row 1 sets prt_ok and prt_exe on that row only. Moving to row 2 is what writes
        ' row 1 to the database.
        Assert.Equal("1,0", Col(W.dw_2, "prt_ok"))
        Assert.Equal("1", W.dw_2.GetItemString(1, "prt_exe"))
        W.dw_2.SetRow(2)
        Assert.Equal("1|1|名簿備考|3", Db("select print_flg || '|' || print_su || '|' || biko || '|' || syohin_su1 from m_todokesaki where todoke_name = '名簿届先A'"))
        ' The button toggles. The first press sets every flag and count to 1. The second clears
        ' the flags but leaves print_su at 1, as the final query shows for 名簿届先B.
        W.cb_uke_prt_on.PerformClick()          ' すべてON, then すべてOFF
        Assert.Equal("1,1|1,1", Col(W.dw_2, "print_flg") & "|" & Col(W.dw_2, "print_su"))
        W.cb_uke_prt_on.PerformClick()
        Assert.Equal("0,0", Col(W.dw_2, "print_flg"))
        W.cb_irainusi.PerformClick()            ' leaving the tab saves the current row
        Assert.Equal("0|1", Db("select print_flg || '|' || print_su from m_todokesaki where todoke_name = '名簿届先B'"))
    End Sub

    <Fact>
    Public Sub One_product_is_set_on_every_ticked_destination()
        Destinations("名簿一郎")
        W.dw_2.SetItemString(2, "print_flg", "1")
        ' Only row 2 is ticked, so row 1's syohin_name1 stays empty. Presetting the gs_ variables
        ' makes the lookup open on the seeded product, so OK takes it.
        gs_bunselect = D.Hinmei : gs_syoselect = D.Hinsyu : gs_detailselect = D.Syohin   ' the lookup opens at the last choice
        WhenShown(Of w_lookup_syohin)(Sub(f) f.cb_ok.PerformClick())
        W.cb_uke_syohin.PerformClick()
        Check()
        Assert.Equal(",名簿みかん 秀 5kg", Col(W.dw_2, "syohin_name1"))
        Assert.Equal("名簿みかん 秀 5kg|" & D.Hinmei & "|" & D.Hinsyu & "|" & D.Syohin,
                     Db("select syohin_name1 || '|' || hinmei_id1 || '|' || hinsyu_id1 || '|' || syohin_id1 from m_todokesaki where todoke_name = '名簿届先B'"))
    End Sub

    <Fact>
    Public Sub Row_buttons_choose_a_destinations_second_product_and_open_a_client_to_edit()
        Destinations("名簿一郎")
        gs_bunselect = D.Hinmei : gs_syoselect = D.Hinsyu : gs_detailselect = D.Syohin
        WhenShown(Of w_lookup_syohin)(Sub(f) f.cb_ok.PerformClick())
        ' The row button on row 2 sets the second product and also ticks that row with one copy.
        Raise(W.dw_2, "RaiseButtonClicked", 2, "b_syohin2")
        Check()
        Assert.Equal("名簿みかん 秀 5kg|1|1", Db("select syohin_name2 || '|' || print_flg || '|' || print_su from m_todokesaki where todoke_name = '名簿届先B'"))
        W.cb_irainusi.PerformClick()
        Pick("名簿二郎")
        Raise(W.dw_1, "RaiseButtonClicked", W.dw_1.CurrentRow, "b_modify")
        ' The edit window is looked up in OpenForms right after the click. No WhenShown is needed,
        ' because the test goes on while the window is open.
        Dim f2 As w_master_irainusi = Application.OpenForms.OfType(Of w_master_irainusi)().Single()
        Assert.Equal("099-9002", f2.dw_1.GetItemString(1, "irai_tel"))
        Type(f2.dw_1, "memo", "名簿メモ二改")
        f2.cb_update.PerformClick()
        f2.cb_close.PerformClick()
        Assert.Equal("名簿メモ二改", Db("select memo from m_irainusi where irai_name = '名簿二郎'"))
        ' ClientData is shared by every test and its constructor runs only once, so the memo is
        ' put back by hand.
        D.Q("update m_irainusi set memo = '名簿メモ二' where irai_name = '名簿二郎'")
    End Sub

    <Fact>
    Public Sub A_click_on_a_heading_sorts_the_destinations_up_and_a_right_click_down()
        Destinations("名簿一郎")
        Dim p As Drawing.Point = MouseTo(W.dw_2, Function(o) o.Gob.Name = "todoke_tel_t")
        Raise(W.dw_2, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, p.X, p.Y, 0))
        Assert.Equal("092-2222,011-1111", Col(W.dw_2, "todoke_tel"))
        Raise(W.dw_2, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0))
        Assert.Equal("011-1111,092-2222", Col(W.dw_2, "todoke_tel"))
    End Sub

    <Fact>
    Public Sub Double_clicking_a_destination_opens_it_to_edit_and_the_list_shows_the_change()
        Destinations("名簿一郎")
        ' OnDoubleClick carries no coordinates, so the mouse is first moved over row 2 to make
        ' that row the one opened.
        MouseTo(W.dw_2, Function(o) o.RowNumber = 2)
        Dim shown As String = ""
        WhenShown(Of w_master_todokesaki)(Sub(f)
                                              shown = f.dw_1.GetItemString(1, "todoke_name") & "|" & f.dw_1.GetItemString(1, "irainusi")
                                              Type(f.dw_1, "todoke_name2", "名簿様方")
                                              f.cb_update.PerformClick()
                                              f.cb_close.PerformClick()
                                          End Sub)
        Raise(W.dw_2, "OnDoubleClick", EventArgs.Empty)
        Check()
        Assert.Equal("名簿届先B|名簿一郎", shown)
        Assert.Equal("名簿様方", Db("select todoke_name2 from m_todokesaki where todoke_name = '名簿届先B'"))
        Assert.Equal("名簿届先B|名簿様方", W.dw_2.GetItemString(W.dw_2.CurrentRow, "todoke_name") & "|" & W.dw_2.GetItemString(W.dw_2.CurrentRow, "todoke_name2"))
    End Sub

End Class
