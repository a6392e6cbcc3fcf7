Imports System.Collections.Generic
Imports System.Data.Odbc
Imports takuhai_f

''' <summary>
''' Sets slip types 1, 51, 52 and 53 to the PDF printer (A4), gives the company a postal account, and makes client 伝票一郎
''' with destinations 伝票届先A (product 伝票みかん) and 伝票届先B (one history row of June 2030). All is put back at the end.
''' </summary>
Public Class SlipData
    Implements IDisposable
    ''' <summary>
    ''' Restore holds SQL, captured before any change, that writes back the slip-type and company
    ''' columns this fixture alters.
    ''' </summary>
    Friend ReadOnly Db As OdbcConnection, IraiId As String, Restore As String
    ''' <summary>
    ''' The steps run in order: open the program's shared connections, open a direct ODBC
    ''' connection, clear leftovers from an interrupted run, then capture Restore before anything is
    ''' changed.
    ''' </summary>
    Public Sub New()
        TestDb.Connect()
        Db = TestDb.Odbc()
        Db.Open()
        Clear()
        ' format's %L quotes a value as a literal and %s inserts it as is; string_agg joins one
        ' update per slip type into a single string.
        Restore = Q("select string_agg(format('update m_dentype set papersizeno = %s, prtname = %L, default_printer = %L, left_margin = %s, top_margin = %s where dentype = %L;', " &
                    "papersizeno, prtname, default_printer, left_margin, top_margin, dentype), '') from m_dentype") &
                  Q("select format('update m_company set company_name = %L, post_kozano = %L, post_kozaname = %L;', company_name, post_kozano, post_kozaname) from m_company")
        ' the paper number as getpapersize gives it to 宅配伝票設定マスタ's drop-down
        Dim a4 As String = Split(DenPrint.getpapersize("PDF", ""), vbCrLf).First(Function(r) r.EndsWith(vbTab & "A4")).Split(vbTab(0))(0)
        ' The batch ends with a select, so Q returns the new client's id. Type 53 is given paper 0
        ' here for the refusal test, and destination B's June 2030 buy row feeds the history and
        ' invoice tests.
        IraiId = Q("update m_dentype set default_printer = 'PDF', papersizeno = " & a4 & ", prtname = 'A4', left_margin = 10, top_margin = 20 where dentype in ('1', '51', '52', '53');" &
                   "update m_dentype set papersizeno = 0 where dentype = '53';" &
                   "update m_company set company_name = '伝票テスト商店', post_kozano = '00120-3-456789', post_kozaname = '伝票テスト口座';" &
                   "insert into m_hinmei (hinmei_name) values ('伝票分類');" &
                   "insert into m_hinsyu (hinmei_id, hinsyu_name) select id, '伝票みかん' from m_hinmei where hinmei_name = '伝票分類';" &
                   "insert into m_syohin (hinmei_id, hinsyu_id, tokyu_name, keitai_name, tanka) select hinmei_id, id, '秀', '5kg', 2000 from m_hinsyu where hinsyu_name = '伝票みかん';" &
                   "insert into m_irainusi (irai_name, irai_kana, irai_zip, irai_add1, irai_tel) values ('伝票一郎', 'デンピョウイチロウ', '1500001', '東京都渋谷区神宮前', '03-5555-0101');" &
                   "insert into m_todokesaki (irai_id, todoke_name, todoke_kana, todoke_zip, todoke_add1, todoke_tel, syohin_id1, syohin_name1, syohin_su1, w_flg) " &
                   "select i.id, v.n, v.k, v.z, v.a, v.t, s.id, '伝票みかん秀5kg', 3, '0' from m_irainusi i, m_syohin s join m_hinsyu h on h.id = s.hinsyu_id and h.hinsyu_name = '伝票みかん', " &
                   "(values ('伝票届先A', 'デンピョウA', '0600001', '北海道札幌市中央区北一条西', '011-222-0001'), ('伝票届先B', 'デンピョウB', '8100001', '福岡県福岡市中央区天神', '092-333-0002')) v(n, k, z, a, t) where i.irai_name = '伝票一郎';" &
                   "insert into buy (irai_id, todoke_id, entry_kbn, uketuke_dt, hasou_dt, todoke_name, todoke_zip, todoke_add1, syohin_name1, syohin_su1, syohin_tanka1, syohin_amount1) " &
                   "select irai_id, id, '1', '2030-06-01', '2030-06-02', todoke_name, todoke_zip, todoke_add1, syohin_name1, 2, 2000, 4000 from m_todokesaki where todoke_name = '伝票届先B';" &
                   "select id from m_irainusi where irai_name = '伝票一郎'")
    End Sub
    ''' <summary>
    ''' Convert.ToString turns a null result (Nothing or DBNull) into "".
    ''' </summary>
    Friend Function Q(sql As String) As String
        Return Convert.ToString(OdbcScalar(Db, sql))
    End Function
    ''' <summary>
    ''' Rows are deleted child before parent: history, destinations, client, product, variety,
    ''' category.
    ''' </summary>
    Private Sub Clear()
        Q("delete from buy where irai_id in (select id from m_irainusi where irai_name = '伝票一郎'); delete from m_todokesaki where irai_id in (select id from m_irainusi where irai_name = '伝票一郎');" &
          "delete from m_irainusi where irai_name = '伝票一郎'; delete from m_syohin where hinsyu_id in (select id from m_hinsyu where hinsyu_name = '伝票みかん');" &
          "delete from m_hinsyu where hinsyu_name = '伝票みかん'; delete from m_hinmei where hinmei_name = '伝票分類'")
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Clear runs before Restore so the fixture's rows are gone first; the connection closes
        ' last.
        Clear() : Q(Restore) : Db.Close()
    End Sub
End Class

''' <summary>
''' Every slip job from the window the menu opens, through DenPrint.vb to the PDF printer: courier slips from the destination
''' list and from the history (w_print_denpyo), the postal transfer form from the invoice, the slip master's test print, and
''' postcards from はがき・ラベル印刷 (w_dm_option). Each test reads the PDF the print made.
''' </summary>
Public Class SlipTests
    Implements IClassFixture(Of SlipData), IDisposable
    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own frm_mdi and its own t0,
    ''' while SlipData is shared.
    ''' </summary>
    Private ReadOnly D As SlipData, mdi As New frm_mdi, t0 As Date = Date.Now
    Public Sub New(d As SlipData)
        Me.D = d
        mdi.Show()
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stops any timer still waiting so it cannot answer a dialog that belongs to the next
        ' test.
        Timers.ForEach(Sub(t) t.Stop())
        mdi.Close()
    End Sub

    ' answers the next modal dialog of type T while the code waits in ShowDialog; a message box after it is closed (the test then fails, not hangs)
    Private ReadOnly Timers As New List(Of Timer)
    ''' <summary>
    ''' Polls every 200 ms for a visible modal form of type T. It must be registered before the
    ''' click, because PerformClick blocks inside ShowDialog until the timer answers.
    ''' </summary>
    Private Sub WhenShown(Of T As Form)(answer As Action(Of T))
        Dim tm As New Timer With {.Interval = 200}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms
                                    If TypeOf f Is T AndAlso f.Modal AndAlso f.Visible Then
                                        tm.Stop() : answer(CType(f, T))
                                        ' After a specific dialog is answered, a generic handler
                                        ' is armed to close the next modal form. When T is Form
                                        ' itself, none is armed, so the chain stops.
                                        If GetType(T) IsNot GetType(Form) Then WhenShown(Of Form)(Sub(m) m.Close())
                                        Return
                                    End If
                                Next
                            End Sub
        tm.Start() : Timers.Add(tm)
    End Sub
    ' the text of the first PDF printed since the test began that holds all of want, pages split by form feeds ("" after ~15 s)
    Private Function Pdf(ParamArray want() As String) As String
        For i As Integer = 1 To 30
            ' 30 tries × 500 ms gives about 15 s. Files written up to 1 s before t0 still count,
            ' which allows for coarse file timestamps.
            For Each f As String In IO.Directory.GetFiles("/root/PDF", "*.pdf").Where(Function(p) IO.File.GetLastWriteTime(p) >= t0.AddSeconds(-1))
                ' pdftotext writes the text to standard output ("-") and puts a form feed between
                ' pages.
                Dim p As Process = Process.Start(New ProcessStartInfo("pdftotext", """" & f & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                Dim o As String = p.StandardOutput.ReadToEnd()
                If want.All(Function(x) o.Contains(x)) Then Return o
            Next
            Threading.Thread.Sleep(500)
        Next
        Return ""
    End Function
    ' 顧客名簿管理 with 伝票一郎 chosen
    Private Function Clients() As w_main
        mdi.MenuItem25.PerformClick()
        ' Single expects exactly one w_main among the MDI children.
        Dim w As w_main = mdi.MdiChildren.OfType(Of w_main)().Single()
        w.dw_1.SetRow(w.dw_1.FindRow("irai_name = '伝票一郎'", 1, w.dw_1.RowCount))
        Return w
    End Function

    <Fact>
    Public Sub Courier_slips_print_the_ticked_destinations_and_write_their_history()
        Dim w As w_main = Clients()
        w.cb_todokesaki.PerformClick()
        Dim r As Integer = w.dw_2.FindRow("todoke_name = '伝票届先A'", 1, w.dw_2.RowCount)
        ' Ticks destination A and asks for 2 copies.
        w.dw_2.SetItemString(r, "print_flg", "1") : w.dw_2.SetItemDecimal(r, "print_su", 2)
        Dim types As String = ""
        WhenShown(Of w_print_denpyo)(Sub(f)
                                         ' Collects the dentype of every row the dialog offers,
                                         ' for the check that only courier types appear.
                                         types = String.Join(",", Enumerable.Range(1, f.dw_1.RowCount).Select(Function(i) f.dw_1.GetItemString(i, "dentype")))
                                         f.dw_2.SetItemString(1, "takuhai_print1", "1") : f.dw_2.SetItemString(1, "takuhai_print2", "1")
                                         f.dw_2.SetItemString(1, "takuhai_print4", "1")
                                         f.cb_ok.PerformClick()
                                     End Sub)
        w.cb_uke_print.PerformClick()
        Assert.Contains("1", types.Split(","c)) : Assert.DoesNotContain("51", types.Split(","c))   ' courier types only
        Assert.Equal("0", w.dw_2.GetItemString(r, "print_flg"))
        ' Expected history row: quantity 3 × unit price 2000 = 6000, slip flag 1, and "t" because
        ' PostgreSQL prints the boolean date comparison that way.
        Assert.Equal("伝票みかん秀5kg 3 2000 6000 1 t", D.Q("select concat_ws(' ', b.syohin_name1, b.syohin_su1, b.syohin_tanka1, b.syohin_amount1, b.denpyo_flg, b.uketuke_dt::date = current_date) from buy b join m_todokesaki t on t.id = b.todoke_id where t.todoke_name = '伝票届先A'"))
        Dim o As String = Pdf("伝票届先A")
        ' Splitting on form feed (ChrW 12) gives pages; 2 copies should give 2 pages naming
        ' destination A.
        Assert.Equal(2, o.Split(ChrW(12)).Count(Function(p) p.Contains("伝票届先A")))   ' one page a copy
        ' The client id is padded to seven digits, e.g. 42 becomes 0000042.
        For Each s As String In {"伝票一郎", "150-0001", "060-0001", "北海道札幌市中央区北一条西", "伝票みかん秀5kg", Format(CLng(D.IraiId), "0000000")}
            Assert.Contains(s, o)
        Next
        Assert.DoesNotContain("希望日", o)
    End Sub

    <Fact>
    Public Sub The_clients_own_destination_gets_the_company_as_sender_when_the_option_says()
        Dim w As w_main = Clients()
        w.cb_todokesaki.PerformClick()
        w.cb_uke_add_irai.PerformClick()   ' 依頼主を届け先に追加
        ' irai_kbn '1' finds the destination row that cb_uke_add_irai created from the client.
        Dim r As Integer = w.dw_2.FindRow("irai_kbn = '1'", 1, w.dw_2.RowCount)
        w.dw_2.SetItemString(r, "print_flg", "1") : w.dw_2.SetItemDecimal(r, "print_su", 1)
        WhenShown(Of w_print_denpyo)(Sub(f)
                                         For i As Integer = 1 To 5
                                             ' Of options 1 to 5, only option 3 is set to "1".
                                             f.dw_2.SetItemString(1, "takuhai_print" & i, If(i = 3, "1", "0"))
                                         Next
                                         f.cb_ok.PerformClick()
                                     End Sub)
        w.cb_uke_print.PerformClick()
        Assert.NotEqual("", Pdf("伝票一郎", "依頼主屋号", "伝票テスト商店"))   ' the company's name as the sender's
        ' Printing the client's own destination must leave no buy row.
        Assert.Equal("0", D.Q("select count(*) from buy where irai_id = " & D.IraiId & " and todoke_name = '伝票一郎'"))
    End Sub

    <Fact>
    Public Sub History_rows_reprint_their_slips_and_are_marked_printed()
        Dim w As w_main = Clients()
        w.cb_kiroku.PerformClick()
        Dim n As String = D.Q("select count(*) from buy where irai_id = " & D.IraiId)
        w.dw_3.SetItemString(1, "print_flg", "1")
        Dim opt1 As String = Nothing
        WhenShown(Of w_print_denpyo)(Sub(f)
                                         ' Joins the option's value and its protect attribute;
                                         ' "01" means unticked and locked.
                                         opt1 = f.dw_2.GetItemString(1, "takuhai_print1") & f.dw_2.Describe("takuhai_print1.protect")
                                         f.dw_2.SetItemString(1, "takuhai_print4", "0")
                                         f.cb_ok.PerformClick()
                                     End Sub)
        w.cb_kiroku_print.PerformClick()
        Assert.Equal("01", opt1)   ' no history row from a reprint
        Assert.Equal("1", D.Q("select denpyo_flg from buy where irai_id = " & D.IraiId))
        ' The reprint must not add history rows, so the count stays as before.
        Assert.Equal(n, D.Q("select count(*) from buy where irai_id = " & D.IraiId))
        Dim o As String = Pdf("伝票届先B")
        ' "30/6/1" is the history row's date 2030-06-01 as the slip prints it.
        Assert.Contains("810-0001", o) : Assert.Contains("30/6/1", o)
    End Sub

    <Fact>
    Public Sub Postal_transfer_form_prints_the_invoice_amount_and_the_account()
        Dim w As w_main = Clients()
        w.cb_kiroku.PerformClick()
        w.cb_kiroku_seikyu.PerformClick()
        Dim s As w_seikyusyo = Application.OpenForms.OfType(Of w_seikyusyo)().Last()
        ' The range covers June 2030, so the fixture's history row is billed.
        s.hasou_dts.Value = #6/1/2030# : s.hasou_dte.Value = #6/30/2030#
        s.cb_query.PerformClick()
        WhenShown(Of w_toriatukai_option)(Sub(f)
                                              f.dw_1.SetItemString(1, "yubin_print1", "1")
                                              f.cb_ok.PerformClick()
                                          End Sub)
        s.cb_yubin.PerformClick()
        Dim o As String = Pdf("00120-3-456789")
        ' The amount is compared as Double.ToString of the window's own seikyu_amount.
        For Each t As String In {"伝票一郎", "150-0001", "東京都渋谷区神宮前", s.dw_1.GetItemDouble(1, "seikyu_amount").ToString, "伝票テスト口座"}
            Assert.Contains(t, o)
        Next
        s.Close()
    End Sub

    <Fact>
    Public Sub Slip_master_test_print_fills_the_slip_with_placeholders()
        mdi.m_dentype.PerformClick()
        Dim m As w_master_dentype = mdi.MdiChildren.OfType(Of w_master_dentype)().Single()
        m.dw_1.SetRow(m.dw_1.FindRow("dentype = '1'", 1, m.dw_1.RowCount))
        ' Closes whatever modal form the test print opens, so PerformClick returns.
        WhenShown(Of Form)(Sub(f) f.Close())
        m.cb_testprint.PerformClick()
        ' The full-width X placeholders identify the test-print PDF.
        Dim o As String = Pdf("ＸＸＸＸＸＸＸＸＸＸ")
        Assert.Contains("999-9999", o) : Assert.Contains("伝票テスト商店", o)
    End Sub

    <Fact>
    Public Sub Postcards_print_the_ticked_clients_with_the_company_as_sender()
        mdi.MenuItem27.PerformClick()
        Dim l As w_label_print = mdi.MdiChildren.OfType(Of w_label_print)().Single()
        l.dw_1.SetItemString(l.dw_1.FindRow("name = '伝票一郎'", 1, l.dw_1.RowCount), "print_flg", "1")
        ' Selects slip type 52, one of the types SlipData set to the PDF printer.
        l.dw_2.SetItemString(1, "dentype", "52")
        WhenShown(Of w_dm_option)(Sub(f)
                                      f.dw_1.SetItemString(1, "dm_print2", "1")
                                      f.cb_ok.PerformClick()
                                  End Sub)
        l.cb_print.PerformClick()
        Dim o As String = Pdf("宛先ID", "伝票テスト商店")
        For Each t As String In {"伝票一郎", "150-0001", "東京都渋谷区神宮前", Format(CLng(D.IraiId), "0000000")}
            Assert.Contains(t, o)
        Next
    End Sub

    <Fact>
    Public Sub A_slip_type_without_paper_is_refused_and_999_answers_ok_unprinted()
        ' The structures keep their default values apart from name1.
        Dim a As str_print, b As str_print, g As str_syohin_print
        a.name1 = "伝票無用紙"
        WhenShown(Of Form)(Sub(f) f.Close())   ' 伝票設定マスタで用紙又はプリンタの選択を行ってください。
        ' Type 53 has paper 0 from SlipData, so it is refused with "NG" after the message box is
        ' closed.
        Assert.Equal("NG", DenPrint.f_get_print_exe("53", a, b, g, 1, False))
        ' "999" returns "ok" without printing.
        Assert.Equal("ok", DenPrint.f_get_print_exe("999", a, b, g, 1, False))
    End Sub

End Class
