Imports System.Collections.Generic
Imports System.Data.Odbc
Imports System.Linq
Imports System.Reflection
Imports Sybase.DataWindow
Imports takuhai_f

''' <summary>
''' Connects the program's connections, keeps m_company, m_option and m_dentype (put back at the end) and removes the
''' tests' own rows: products 管理*, shipping charges T*.
''' </summary>
Public Class MasterData
    Implements IDisposable
    ''' <summary>
    ''' One connection is shared by every test of the class. The temp-table copies live in its
    ''' session, so it must stay open until Dispose restores from them.
    ''' </summary>
    Friend ReadOnly Db As OdbcConnection
    ''' <summary>
    ''' xUnit creates this fixture once for all of MasterTests and disposes it after the last test.
    ''' </summary>
    Public Sub New()
        TestDb.Connect()
        Db = TestDb.Odbc()
        Db.Open()
        Q("create temp table k_company as select * from m_company; create temp table k_option as select * from m_option;" &
          "create temp table k_dentype as select * from m_dentype")
        ' Also clears leftovers from a run that stopped before its own clean-up.
        Clear()
    End Sub
    Friend Function Q(sql As String) As String
        Return Convert.ToString(OdbcScalar(Db, sql))
    End Function
    Private Sub Clear()
        ' Products and categories are found through m_hinmei names, so they must go before the
        ' m_hinmei rows; in the other order the subqueries would find nothing and leave them
        ' behind.
        Q("delete from m_soryo where soryo_cd like 'T%'; delete from m_syohin where hinmei_id in (select id from m_hinmei where hinmei_name like '管理%');" &
          "delete from m_hinsyu where hinmei_id in (select id from m_hinmei where hinmei_name like '管理%'); delete from m_hinmei where hinmei_name like '管理%'")
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        Clear()
        ' Each master is emptied and refilled from the copy taken at the start, which undoes every
        ' edit the tests saved.
        Q("delete from m_company; insert into m_company select * from k_company; delete from m_option; insert into m_option select * from k_option;" &
          "delete from m_dentype; insert into m_dentype select * from k_dentype")
        Db.Close()
    End Sub
End Class

''' <summary>
''' マスタ管理: each master opened from the menu or the menu window's buttons, saved with its own 登録 (or row change), the
''' notice (msgwindow) checked, rows deleted where the form offers it. Message boxes are answered by a timer, which also
''' notes the captions it answered and each notice it saw.
''' </summary>
Public Class MasterTests
    Implements IClassFixture(Of MasterData), IDisposable
    Private Const NP As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
    ''' <summary>
    ''' A Windows Forms timer ticks on the UI thread, so it also runs while a modal box's message
    ''' loop blocks a PerformClick.
    ''' </summary>
    Private ReadOnly D As MasterData, mdi As frm_mdi, tm As New Timer With {.Interval = 100}
    ''' <summary>
    ''' Seen is the per-test log the tests assert on. Replies chooses the button for each box, with
    ''' 0 when empty. notices makes each msgwindow count once, however many ticks see it.
    ''' </summary>
    Private ReadOnly Seen As New List(Of String), Replies As New Queue(Of Integer), notices As New HashSet(Of Form)

    Public Sub New(d As MasterData)
        Me.D = d
        mdi = New frm_mdi With {.WindowState = FormWindowState.Normal, .Size = New Drawing.Size(1280, 1000)}
        mdi.Show()
        AddHandler tm.Tick, Sub()
                                ' A copy of OpenForms is walked, because clicking a button closes
                                ' forms and changes the collection.
                                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                    If TypeOf f Is msgwindow Then
                                        If notices.Add(f) Then Seen.Add("notice")
                                    ElseIf f.Modal AndAlso f.Visible Then
                                        Seen.Add(f.Text)
                                        Dim i As Integer = If(Replies.Count > 0, Replies.Dequeue(), 0)  ' 0 はい/OK, 1 いいえ
                                        ' Button order comes from Buttons: a form's own buttons
                                        ' first, then those of nested controls in collection
                                        ' order. Index 0 stands for はい/OK.
                                        Buttons(f).ElementAt(i).PerformClick()
                                    End If
                                Next
                            End Sub
        tm.Start()
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        tm.Stop() : mdi.Close()
    End Sub

    Private Shared Function Buttons(c As Control) As IEnumerable(Of Button)
        Return c.Controls.OfType(Of Button)().Concat(c.Controls.Cast(Of Control)().SelectMany(Function(x) Buttons(x)))
    End Function
    Private Function Menu() As Frm_menu
        Return mdi.MdiChildren.OfType(Of Frm_menu)().First()
    End Function
    Private Function Child(Of T As Form)() As T
        Return mdi.MdiChildren.OfType(Of T)().Last()
    End Function
    ' text typed into a cell as the screen hands it over (ItemError/ItemChanged, then the buffer)
    Private Shared Sub Edit(dw As DataWindowControl, row As Integer, col As String, text As String)
        ' ApplyEditText is private and runs the same path as typed text, so validation may refuse
        ' the value and leave the cell unchanged.
        GetType(DataWindowControl).GetMethod("ApplyEditText", NP).Invoke(dw, {row, col, text})
    End Sub
    ' text typed into the cell's own editor (a drop-down picks its entry), then accepted
    Private Shared Sub Type(dw As DataWindowControl, row As Integer, col As String, text As String)
        dw.SetRow(row) : dw.SetColumn(col)
        Dim s As String = dw.Controls.OfType(Of TextBox)().First().Text     ' reading it moves the editor to the cell
        ' The first visible text box or combo box is the cell's editor. A combo box picks the
        ' entry whose text is given, and AcceptText must succeed.
        dw.Controls.Cast(Of Control)().First(Function(x) x.Visible AndAlso (TypeOf x Is TextBox OrElse TypeOf x Is ComboBox)).Text = text
        Assert.True(dw.AcceptText())
    End Sub
    Private Shared Sub Enter(dw As DataWindowControl, row As Integer, col As String)
        dw.SetRow(row) : dw.SetColumn(col)
        ' OnKeyDown is private; invoking it with Enter triggers the window's own key handling on
        ' that cell.
        GetType(DataWindowControl).GetMethod("OnKeyDown", NP).Invoke(dw, {New KeyEventArgs(Keys.Enter)})
    End Sub
    Private Shared Function Run(exe As String, args As String) As String
        Dim p As Process = Process.Start(New ProcessStartInfo(exe, args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' Output is read to the end before WaitForExit, so a full pipe cannot block the child
        ' process.
        Dim o As String = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return o
    End Function

    <Fact>
    Public Sub Company_record_is_saved_from_the_menu_button_and_read_by_c_company()
        ' The batch clears three fields and returns the registration time, which the save must
        ' keep unchanged.
        Dim made As String = D.Q("update m_company set company_name = null, daihyo_name = null, post_kozano = null; select toroku_dt::text from m_company")
        Menu().cb_m_company.PerformClick()                ' 宅配管理者
        Dim w As w_master_user = Child(Of w_master_user)()
        Edit(w.dw_1, 1, "company_name_x", "管理テスト農園")
        Edit(w.dw_1, 1, "daihyo_name", "管理太郎")
        Edit(w.dw_1, 1, "post_kozano", "00100-1-12345")
        w.cb_update.PerformClick()
        Assert.Equal({"notice"}, Seen)
        ' koshin_dt within the last minute shows as "t", proving the save stamped the update time.
        Assert.Equal("管理テスト農園|管理太郎|00100-1-12345|" & made & "|t",
                     D.Q("select concat_ws('|', company_name, daihyo_name, post_kozano, toroku_dt, koshin_dt > localtimestamp - interval '1 minute') from m_company"))
        Dim c As New c_company
        Assert.True(c.SearchKey())
        Assert.Equal("00100-1-12345", c.post_kozano)
    End Sub

    <Fact>
    Public Sub A_blank_company_name_is_refused_by_the_required_check()
        mdi.m_user.PerformClick()                         ' マスタ管理 > 宅配管理者
        ' The row is snapshotted before the edit so the refused save can be shown to change
        ' nothing.
        Dim w As w_master_user = Child(Of w_master_user)(), was As String = D.Q("select concat(company_name, daihyo_name, koshin_dt) from m_company")
        Edit(w.dw_1, 1, "company_name_x", "")
        Edit(w.dw_1, 1, "daihyo_name", "管理")
        w.cb_update.PerformClick()
        Assert.Equal({"確認"}, Seen)                      ' 1行目の会社名が入力されていません！
        Assert.Equal(was, D.Q("select concat(company_name, daihyo_name, koshin_dt) from m_company"))
    End Sub

    <Fact>
    Public Sub Options_are_saved_and_w_main_opens_on_the_chosen_search_field()
        ' Known starting values make each saved field visible in the check below.
        D.Q("update m_option set cust_siborokomi_kbn = '0', takuhai_print3 = '0', seikyu_biko1 = null")
        mdi.MenuItem14.PerformClick()                     ' マスタ管理 > オプション
        Dim w As w_master_option = Child(Of w_master_option)()
        ' Value 3 is what makes 顧客名簿管理 open with フリガナ chosen, as the last assertion checks.
        Edit(w.dw_1, 1, "cust_siborokomi_kbn", "3")
        Edit(w.dw_1, 1, "takuhai_print3", "1")
        Edit(w.dw_1, 1, "seikyu_biko1", "管理備考")
        w.cb_update.PerformClick()
        Assert.Equal({"notice"}, Seen)
        Assert.Equal("3|1|管理備考", D.Q("select concat_ws('|', cust_siborokomi_kbn, takuhai_print3, seikyu_biko1) from m_option"))
        Dim o As New c_option
        Assert.True(o.SearchKey())
        Assert.Equal("1", o.takuhai_print3)
        mdi.MenuItem25.PerformClick()                     ' 顧客名簿管理: search by フリガナ
        Assert.True(Child(Of w_main)().rb_iraifuri.Checked)
    End Sub

    <Fact>
    Public Sub Shipping_charges_are_added_refused_on_a_duplicate_code_and_deleted()
        Menu().cb_m_soryo.PerformClick()                  ' 送料マスタ
        Dim w As w_master_maintenance = Child(Of w_master_maintenance)(), dw As DataWindowControl = w.dw_1
        Dim types As DataWindowChild = dw.GetChild("dentype"), r As Integer = dw.RowCount
        Assert.True(types.IsItemNull(1, "dentype"))        ' f_setblankrow's blank entry, then the slip types
        ' The drop-down holds one blank row plus one row per slip type, hence count + 1.
        Assert.Equal(CInt(D.Q("select count(*) from m_dentype")) + 1, types.RowCount)
        ' Row r is the last row the window shows, which the new charge is typed into.
        Edit(dw, r, "soryo_cd_x", "T01") : Edit(dw, r, "dentype", "1") : Edit(dw, r, "soryo_name_x", "管理関東") : Edit(dw, r, "soryo", "800")
        Enter(dw, r, "soryo")                              ' Enter on 送料 of the last row opens a row
        Assert.Equal(r + 1, dw.RowCount)
        ' The duplicate code raises a box captioned "". はい leaves the cell null, as the assertion
        ' checks.
        Edit(dw, r + 1, "soryo_cd_x", "T01")
        Assert.True(dw.IsItemNull(r + 1, "soryo_cd_x"))   ' 入力された送料コード(T01)は既に使用されています！ (はい: correct it)
        w.cb_update.PerformClick()
        Assert.Equal({"", "notice"}, Seen)
        ' For a newly inserted row the registration and update times are equal.
        Assert.Equal("1|管理関東|800|t", D.Q("select concat_ws('|', dentype, soryo_name, soryo, toroku_dt = koshin_dt) from m_soryo where soryo_cd = 'T01'"))
        dw.SetRow(dw.FindRow("soryo_cd_x = 'T01'", 1, dw.RowCount))
        w.cb_delete.PerformClick()                        ' はい, then 削除を有効にするには…
        w.cb_update.PerformClick()
        Assert.Equal("0", D.Q("select count(*) from m_soryo where soryo_cd = 'T01'"))
    End Sub

    <Fact>
    Public Sub A_charge_without_its_code_is_refused_by_the_required_check()
        mdi.m_soryo.PerformClick()                        ' マスタ管理 > 送料マスタ
        Dim w As w_master_maintenance = Child(Of w_master_maintenance)()
        ' Only 送料 is filled, so the required check refuses the row. That row stays modified and
        ' unsaved.
        Edit(w.dw_1, w.dw_1.RowCount, "soryo", "500")
        w.cb_update.PerformClick()
        Assert.Equal({"確認"}, Seen)                      ' n行目の送料コードが入力されていません！ (no database error)
        Assert.Equal(1, w.dw_1.ModifiedCount)
    End Sub

    <Fact>
    Public Sub Slip_type_takes_a_paper_of_the_chosen_printer_and_its_margins()
        ' The slip type starts with no printer, no paper and no margins, so each saved value comes
        ' from the edits.
        D.Q("update m_dentype set default_printer = null, papersizeno = 0, prtname = null, left_margin = 0, top_margin = 0 where dentype = '1'")
        mdi.m_dentype.PerformClick()                      ' マスタ管理 > 宅配伝票設定マスタ
        Dim w As w_master_dentype = Child(Of w_master_dentype)(), dw As DataWindowControl = w.dw_1
        Dim printers As DataWindowChild = dw.GetChild("default_printer"), papers As DataWindowChild = dw.GetChild("papersizeno")
        Dim r As Integer = dw.FindRow("dentype = '1'", 1, dw.RowCount)
        Assert.True(printers.FindRow("printname = 'PDF'", 1, printers.RowCount) > 0)
        dw.SetRow(r)
        Assert.Equal(0, papers.RowCount)                  ' no printer yet, no papers
        Edit(dw, r, "default_printer", "PDF")             ' the printer's papers, through GetPrinterInfo and getpapersize
        ' The paper number in the drop-down must match the line "number<TAB>A5" from getpapersize.
        Dim a5 As Integer = papers.FindRow("papername = 'A5'", 1, papers.RowCount), no As String = papers.GetItemString(a5, "paperno")
        Assert.Contains(no & vbTab & "A5", Split(DenPrint.getpapersize("PDF", ""), vbCrLf))
        ' Chosen through the editor by its name A5. The stored values are the paper number and
        ' prtname A5.
        Type(dw, r, "papersizeno", "A5")
        Edit(dw, r, "left_margin", "5") : Edit(dw, r, "top_margin", "7")
        Edit(dw, r, "dentype", "51")                     ' a slip type already there: refused (はい)
        Assert.Equal("1", dw.GetItemString(r, "dentype"))
        w.cb_update.PerformClick()
        Assert.Equal({"", "notice"}, Seen)
        Assert.Equal(no & "|A5|PDF|5|7", D.Q("select concat_ws('|', papersizeno, prtname, default_printer, left_margin, top_margin) from m_dentype where dentype = '1'"))
    End Sub

    <Fact>
    Public Sub Test_print_prints_the_placeholder_slip_on_the_slip_types_paper()
        Dim a5 As String = Split(DenPrint.getpapersize("PDF", ""), vbCrLf).First(Function(l) l.EndsWith(vbTab & "A5")).Split(vbTab(0))(0)
        D.Q("update m_dentype set default_printer = 'PDF', papersizeno = " & a5 & ", prtname = 'A5' where dentype = '1'")
        Menu().cb_m_denpyo.PerformClick()                 ' 宅配伝票設定マスタ
        ' t0 is one second early, which allows for coarse file times.
        Dim w As w_master_dentype = Child(Of w_master_dentype)(), t0 As Date = Date.Now.AddSeconds(-1), pdf As String = Nothing
        w.dw_1.SetRow(w.dw_1.FindRow("dentype = '1'", 1, w.dw_1.RowCount))
        w.cb_testprint.PerformClick()
        Assert.Empty(Seen)                                ' no 印刷発行の呼び出しに失敗しました。
        For i As Integer = 1 To 60
            ' The test print's text includes 999999999, which tells its PDF apart from other files
            ' in the folder.
            pdf = IO.Directory.GetFiles("/root/PDF", "*.pdf").Where(Function(p) IO.File.GetLastWriteTime(p) >= t0).
                FirstOrDefault(Function(p) Run("pdftotext", """" & p & """ -").Contains("999999999"))
            If pdf IsNot Nothing Then Exit For
            Threading.Thread.Sleep(500)
        Next
        Assert.NotNull(pdf)
        Assert.Contains("ＸＸＸＸＸＸＸＸＸＸ", Run("pdftotext", """" & pdf & """ -"))
        ' pdfinfo reports the page as "420 x 595 pts" for A5, and the prefix matches that.
        Assert.Contains("420 x 59", Run("pdfinfo", """" & pdf & """"))   ' A5
    End Sub

    <Fact>
    Public Sub Printer_info_answers_the_cups_queue_and_its_device_as_the_port()
        Dim pi As PRINTER_INFO_2 = GetPrinterInfo.GetPrinterInfo2("PDF")
        Assert.Equal("PDF", pi.pPrinterName)
        Assert.Equal("cups-pdf:/", pi.pPortName)
        ' A queue that does not exist raises Win32Exception rather than returning an empty record.
        Assert.Throws(Of ComponentModel.Win32Exception)(Sub() GetPrinterInfo.GetPrinterInfo2("NoSuchQueue"))
    End Sub

    <Fact>
    Public Sub Categories_products_and_details_are_saved_level_by_level_and_deleted()
        ' Three grids are nested: dw_1 product names (m_hinmei), dw_2 categories (m_hinsyu), dw_3
        ' details (m_syohin). Each level needs the saved id of the level above.
        Menu().cb_m_syohin.PerformClick()                 ' 商品マスタ
        Dim w As w_master_syohin = Child(Of w_master_syohin)()
        w.cb_hinmei_addrow.PerformClick()
        Dim r As Integer = w.dw_1.RowCount
        Edit(w.dw_1, r, "hinmei_name", "管理果物")
        w.dw_1.SetRow(1)                                  ' leaving the row saves the categories
        Dim id As String = D.Q("select id from m_hinmei where hinmei_name = '管理果物'")
        ' The new row holds the database's id after the save, and dw_2 uses it for its rows.
        Assert.Equal(id, w.dw_1.GetItemString(r, "id"))   ' the identity is read back
        w.dw_1.SetRow(r)
        Edit(w.dw_2, 1, "hinsyu_name", "管理りんご")
        w.cb_hinsyu_addrow.PerformClick()                 ' the new row takes the focus: the product is saved
        Dim pid As String = D.Q("select id from m_hinsyu where hinmei_id = " & id & " and hinsyu_name = '管理りんご'")
        Assert.NotEqual("", pid)
        Edit(w.dw_3, 1, "tokyu_name", "秀") : Edit(w.dw_3, 1, "keitai_name", "5kg") : Edit(w.dw_3, 1, "tanka", "3000")
        Enter(w.dw_3, 1, "tanka")                         ' Enter on the last column opens a row: the detail is saved
        Dim sid As String = D.Q("select id from m_syohin where hinsyu_id = " & pid)
        ' A detail row carries its hinmei_id directly, as well as its category.
        Assert.Equal(id & "|秀|5kg|3000", D.Q("select concat_ws('|', hinmei_id, tokyu_name, keitai_name, tanka) from m_syohin where id = " & sid))
        Dim c As New c_syohin
        Assert.True(c.searchkey(CLng(sid)))
        Assert.Equal("管理果物 管理りんご", c.hinmei_name & " " & c.hinsyu_name)
        w.dw_3.SetRow(w.dw_3.FindRow("id = " & sid, 1, w.dw_3.RowCount))
        w.cb_syohin_delrow.PerformClick()                 ' はい: deleted and saved at once
        Assert.Equal("0", D.Q("select count(*) from m_syohin where id = " & sid))
        ' Notices come from the name, category, detail and delete saves, so there are at least
        ' four.
        Assert.True(Seen.Where(Function(s) s = "notice").Count() >= 4)
    End Sub

    <Fact>
    Public Sub A_product_is_not_saved_while_its_category_is_unsaved()
        mdi.m_syohin.PerformClick()                       ' マスタ管理 > 商品マスタ
        Dim w As w_master_syohin = Child(Of w_master_syohin)()
        w.cb_hinmei_addrow.PerformClick()
        Edit(w.dw_1, w.dw_1.RowCount, "hinmei_name", "管理未登録")
        Edit(w.dw_2, 1, "hinsyu_name", "管理孤児")
        ' The name row was never saved, so a box captioned "" refuses the save. The category row
        ' stays out of the database.
        w.cb_hinsyu_addrow.PerformClick()                 ' 分類を登録してから、商品を登録してください。
        Assert.Equal({""}, Seen)
        Assert.Equal("0", D.Q("select count(*) from m_hinsyu where hinsyu_name = '管理孤児'"))
    End Sub

End Class
