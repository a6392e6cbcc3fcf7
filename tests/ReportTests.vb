Imports System.Data.Odbc
Imports System.Reflection
Imports Sybase.DataWindow
Imports takuhai_f

''' <summary>
''' Connects both of the program's connections and loads data/reports/rows.sql: three 帳票* clients, their destinations,
''' two categories with products, and history rows of March 2031 (the shipping of one falls in April). Removed at the end.
''' </summary>
Public Class ReportData
    Implements IDisposable
    ''' <summary>
    ''' Kept open for the whole class, for Id and the SQL files.
    ''' </summary>
    Friend ReadOnly Db As OdbcConnection
    Public Sub New()
        TestDb.Connect()
        Db = TestDb.Odbc()
        Db.Open()
        ' clear.sql runs before rows.sql as well as at the end, so leftovers of an earlier run do
        ' not double the totals.
        Run("clear.sql") : Run("rows.sql")
    End Sub
    Private Sub Run(f As String)
        ' Each file is read from data/reports beside the test assembly and sent whole as one
        ' command.
        Using c As New OdbcCommand(IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "reports", f)), Db)
            c.ExecuteNonQuery()
        End Using
    End Sub
    Friend Function Id(sql As String) As Decimal
        ' Reads the first value of the query as a decimal, used to feed ids of fixture rows into
        ' the windows.
        Return Convert.ToDecimal(OdbcScalar(Db, sql))
    End Function
    Public Sub Dispose() Implements IDisposable.Dispose
        Run("clear.sql") : Db.Close()
    End Sub
End Class

''' <summary>
''' 帳票: 売上集計 (five groupings, product and client filters, drill-down), 代金回収状況, 依頼主届け先名簿 with 追加条件絞込,
''' and the preview / zoom / page / print buttons, each window opened as the menu opens it. Modal dialogs are answered by a timer.
''' </summary>
Public Class ReportTests
    Implements IClassFixture(Of ReportData)
    Private ReadOnly D As ReportData
    Public Sub New(d As ReportData)
        Me.D = d
    End Sub

    ''' <summary>
    ''' The title, object name and library are written into the window's public fields by reflection
    ''' before Show. Each entry is split at '=' into field name and value.
    ''' </summary>
    Private Shared Function Open(Of T As {Form, New})(obj As String) As T
        Dim w As New T
        For Each p As String In {"w_title=帳票", "dw_name=" & obj, "dw_library=list.pbl"}
            GetType(T).GetField(p.Split("="c)(0)).SetValue(w, p.Split("="c)(1))
        Next
        w.Show()
        Return w
    End Function
    Private Shared Sub Invoke(w As Form, name As String, ParamArray args As Object())
        ' Reaches the window's non-public event handlers so tests can raise them with chosen
        ' arguments.
        w.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(w, args)
    End Sub
    Private Shared Function Col(dw As DataWindowControl, c As String) As String
        Return String.Join(",", Enumerable.Range(1, dw.RowCount).Select(Function(r) dw.Describe("Evaluate('" & c & "', " & r & ")")))
    End Function
    Private Shared Function Sum(dw As DataWindowControl) As Decimal
        ' The sum over all rows is evaluated once at row 1; it fails if there are no rows.
        Return CDec(dw.Describe("Evaluate('sum(syohin_amount for all)', 1)"))
    End Function

    ''' <summary>
    ''' The grouping picks RadioButton1 to RadioButton5 in Panel5. The end date is 3/1 plus e - 1
    ''' days: e = 31 gives 3/31, and e = 61 gives 4/30.
    ''' </summary>
    Private Shared Function Syukei(grouping As Integer, Optional e As Integer = 31) As w_syukei
        Dim w As w_syukei = Open(Of w_syukei)("d_syobun_syukei")
        CType(w.Panel5.Controls("RadioButton" & grouping), RadioButton).Checked = True
        w.dt_s.Value = #3/1/2031# : w.dt_e.Value = New Date(2031, 3, 1).AddDays(e - 1)
        w.cb_query.PerformClick()
        Return w
    End Function

    <Fact>
    Public Sub Syukei_totals_the_shipped_sales_by_each_of_the_five_groupings()
        ' Each entry holds the grouping number, the expected column values, and the column to
        ' read. Every grouping must reach the same 19500 total.
        For Each c In {({"1", "帳票果物,帳票野菜", "m_hinmei_hinmei_name"}), ({"2", "帳票りんご,帳票みかん,帳票たまねぎ", "m_hinsyu_hinsyu_name"}),
                       ({"3", "秀,優,秀,-", "m_syohin_tokyu_name"}), ({"4", "帳票佐藤花子,帳票山田太郎", "m_irainusi_irai_name"}),
                       ({"5", "帳票佐藤花子,帳票山田太郎", "m_irainusi_irai_name"})}
            Dim w As w_syukei = Syukei(CInt(c(0)))
            Assert.Equal(c(1), Col(w.dw_1, c(2)))
            Assert.Equal(19500D, Sum(w.dw_1))
            ' The query's SQL must carry the chosen shipping-date range in place of the object's
            ' placeholders.
            Assert.Contains(" where v_syohin_detail.hasou_dt between '2031/03/01' And '2031/03/31'", w.dw_1.GetSqlSelect())
            Assert.Contains("cast('2031/03/31' as datetime)", w.dw_1.GetSqlSelect())
            w.Close()
        Next
        ' 19500 + 3000 = 22500.
        Dim a As w_syukei = Syukei(1, 61)   ' April takes in the 3000 shipped on 2031/04/02
        Assert.Equal(22500D, Sum(a.dw_1))
        a.Close()
    End Sub

    <Fact>
    Public Sub Syukei_product_and_client_filters_narrow_the_rows()
        Dim w As w_syukei = Syukei(2)
        Dim fruit As String = D.Id("select id from m_hinmei where hinmei_name = '帳票果物'").ToString()
        w.dw_2.SetItemDecimal(1, "hinmei_id", CDec(fruit))
        ' The handler is called with the same value as text, after the item has been set in the
        ' buffer.
        Invoke(w, "dw_2_ItemChanged", w.dw_2, New ItemChangedEventArgs(1, "hinmei_id", fruit))
        Assert.Equal("帳票りんご,帳票みかん", Col(w.dw_1, "m_hinsyu_hinsyu_name"))
        ' The kind dropdown holds one row beyond the two fruit kinds, and the count leaves it out.
        Assert.Equal(2, w.dw_2.GetChild("hinsyu_id").RowCount - 1)
        w.dw_2.SetItemNull(1, "hinmei_id")
        ' A null item with empty text clears the category, and all three kinds show again.
        Invoke(w, "dw_2_ItemChanged", w.dw_2, New ItemChangedEventArgs(1, "hinmei_id", ""))
        Assert.Equal(3, w.dw_1.RowCount)   ' the blank entry takes the product filter off
        w.Close()

        w = Syukei(4)
        w.rb_irai_tel.Checked = True
        ' Typing the text is enough to filter; no query click follows.
        w.txt_iraival.Text = "06-2222"
        Assert.Equal("帳票佐藤花子", Col(w.dw_1, "m_irainusi_irai_name"))
        w.rb_irai_tyukai.Checked = True
        w.txt_iraival.Text = "帳票仲介"
        Assert.Equal("帳票山田太郎", Col(w.dw_1, "m_irainusi_irai_name"))
        w.Close()
    End Sub

    ' double-click opens the next level in a new window; returns it
    Private Shared Function Drill(w As w_syukei, row As Integer) As w_syukei
        w.dw_1.SetRow(row)
        Invoke(w, "dw_1_DoubleClick", w.dw_1, EventArgs.Empty)
        ' The handler opens the next level as a new w_syukei, and the newest one is taken.
        Return Application.OpenForms.OfType(Of w_syukei)().Last()
    End Function

    <Fact>
    Public Sub Syukei_drill_down_from_a_client_to_the_product_detail()
        Dim w As w_syukei = Syukei(4)
        Dim c1 As w_syukei = Drill(w, 2)   ' 帳票山田太郎
        Assert.Equal("d_irainusi_syohin_syukei", c1.dw_name)
        ' Row 2 of the client grouping is 帳票山田太郎. Only his fruit category shows, with his 13500.
        Assert.Equal("帳票果物:13500", Col(c1.dw_1, "m_hinmei_hinmei_name + ':' + string(syohin_amount)"))
        Dim c2 As w_syukei = Drill(c1, 1)
        Assert.Equal("帳票りんご:11000,帳票みかん:2500", Col(c2.dw_1, "m_hinsyu_hinsyu_name + ':' + string(syohin_amount)"))
        Assert.Equal("依頼主 帳票山田太郎", c2.dw_1.Describe("Evaluate('irai_t', 1)"))
        Dim c3 As w_syukei = Drill(c2, 1)
        Assert.Equal("秀:6000,優:5000", Col(c3.dw_1, "m_syohin_tokyu_name + ':' + string(syohin_amount)"))
        ' The deepest level has no further query.
        Assert.False(c3.cb_query.Enabled)
        ' Closed from the deepest window back to the first.
        For Each f As Form In {c3, c2, c1, w} : f.Close() : Next
    End Sub

    <Fact>
    Public Sub Syukei_category_drill_after_a_client_query_keeps_all_clients()
        Dim w As w_syukei = Syukei(4)
        ' Switching the grouping to category and querying again. The drill that follows must then
        ' cover both clients, not the one from the earlier client query.
        w.RadioButton1.Checked = True
        w.cb_query.PerformClick()
        Dim c As w_syukei = Drill(w, 1)    ' 帳票果物 of both clients
        Assert.Equal("帳票りんご:11000,帳票みかん:2500", Col(c.dw_1, "m_hinsyu_hinsyu_name + ':' + string(syohin_amount)"))
        c.Close() : w.Close()
    End Sub

    <Fact>
    Public Sub Kaisyujokyo_shows_billed_paid_and_outstanding_by_reception_or_shipping_date()
        Dim w As w_kaisyujokyo = Open(Of w_kaisyujokyo)("d_kaisyujokyo")
        w.dt_s.Value = #3/1/2031# : w.dt_e.Value = #3/31/2031#
        For Each c In {({"rb1", "5", "22500,11500,11000"}), ({"rb2", "3", "19500,8500,11000"})}
            ' rb1 and rb2 are set opposite each other, so exactly one date basis is active.
            w.rb1.Checked = (c(0) = "rb1") : w.rb2.Checked = Not w.rb1.Checked
            w.cb_query.PerformClick()
            ' By reception date the five rows come to 22500; by shipping date the three rows come
            ' to 19500. Outstanding is 11000 in both cases.
            Assert.Equal(CInt(c(1)), w.dw_1.RowCount)
            Assert.Equal(c(2), String.Join(",", {"sum_amount", "sum_nyukin", "sum_mikaisyu"}.Select(Function(x) w.dw_1.Describe("Evaluate('" & x & "', 1)"))))
        Next
        ' The comparison ignores case.
        Assert.Equal("yes", w.dw_1.Describe("datawindow.Print.Preview"), True)
        w.Close()
    End Sub

    Private Shared Function Meibo() As w_irai_todoke_list
        Dim w As w_irai_todoke_list = Open(Of w_irai_todoke_list)("d_irai_todoke_list")
        w.rb_name.Checked = True
        w.tx1.Text = "帳票"
        Return w
    End Function

    <Fact>
    Public Sub Meibo_lists_each_client_with_its_destinations_by_search_field()
        Dim w As w_irai_todoke_list = Meibo()
        ' A client without destinations still appears once, with an empty destination.
        Assert.Equal("帳票佐藤花子:帳票届先三,帳票鈴木一郎:,帳票山田太郎:帳票届先一,帳票山田太郎:帳票届先二", Col(w.dw_1, "irai_name + ':' + if(isnull(todoke_name), '', todoke_name)"))
        w.rb_tel.Checked = True
        w.tx1.Text = "052-333"
        Assert.Equal("帳票鈴木一郎", Col(w.dw_1, "irai_name"))
        w.Close()
    End Sub

    ' 追加条件絞込 from the register, its dialog filled by fill; returns the register's clients
    Private Function AddSibori(fill As Action(Of DataWindowControl)) As String
        Dim w As w_irai_todoke_list = Meibo()
        WhenShown(Of w_add_siborikomi)(Sub(f)
                                           fill(f.dw_1)
                                           f.cb_ok.PerformClick()
                                       End Sub)
        w.cb_add_sibori.PerformClick()
        ' The register has a row per destination, so the names are made distinct. With no rows,
        ' Col gives "", and the split and join give "" back.
        Dim r As String = String.Join(",", Col(w.dw_1, "irai_name").Split(","c).Distinct())
        w.Close()
        Return r
    End Function

    <Fact>
    Public Sub Add_siborikomi_narrows_the_register_by_period_count_amount_and_product()
        Assert.Equal("帳票佐藤花子", AddSibori(Sub(dw) dw.SetItemDateTime(1, "dt_s", #3/20/2031#)))
        Assert.Equal("帳票山田太郎", AddSibori(Sub(dw) dw.SetItemDecimal(1, "kaisu", 3)))
        Assert.Equal("帳票山田太郎", AddSibori(Sub(dw) dw.SetItemDecimal(1, "amount", 10000)))
        Dim onion As String = D.Id("select id from m_hinsyu where hinsyu_name = '帳票たまねぎ'").ToString()
        Assert.Equal("帳票佐藤花子", AddSibori(Sub(dw)
                                             dw.SetItemString(1, "syohin", onion)
                                             ' With the onion kind over all of March, only the
                                             ' client who bought it remains.
                                             dw.SetItemDateTime(1, "dt_s", #3/1/2031#) : dw.SetItemDateTime(1, "dt_e", #3/31/2031#)
                                         End Sub))
        Assert.Equal("", AddSibori(Sub(dw) dw.SetItemDecimal(1, "kaisu", 99)))   ' nobody bought 99 times
        Assert.Equal("帳票佐藤花子,帳票鈴木一郎,帳票山田太郎", AddSibori(Sub(dw)
                                                                       End Sub))   ' empty fields narrow nothing
    End Sub

    <Fact>
    Public Sub Preview_zoom_and_pages_follow_the_buttons()
        Dim w As w_irai_todoke_list = Meibo()
        Assert.Equal("yes", w.dw_1.Describe("datawindow.Print.Preview"), True)
        w.cb_preview.PerformClick()
        Assert.Equal("no", w.dw_1.Describe("datawindow.Print.Preview"), True)
        w.cb_preview.PerformClick()
        Assert.Equal("yes", w.dw_1.Describe("datawindow.Print.Preview"), True)
        WhenShown(Of w_zoom)(Sub(z)
                                 z.num_zoom.Value = 150
                                 z.cb_ok.PerformClick()
                             End Sub)
        w.cb_zoom.PerformClick()
        Assert.Equal("150", w.dw_1.Describe("datawindow.Print.Preview.Zoom"))
        w.cb_preview.PerformClick() : w.cb_preview.PerformClick()   ' preview off and on again keeps the zoom
        Assert.Equal("150", w.dw_1.Describe("datawindow.Print.Preview.Zoom"))
        ' Two rows per page turns the register's four rows into two pages.
        w.dw_1.Modify("DataWindow.rowsperpage = 2")
        ' The page number is evaluated at the last row of the page in view.
        Dim page = Function() w.dw_1.Describe("Evaluate('page()', " & w.dw_1.Describe("DataWindow.LastRowOnPage") & ")")
        w.cb_last.PerformClick()
        Assert.Equal("2", page())
        w.cb_top.PerformClick()
        Assert.Equal("1", page())
        w.cb_next.PerformClick()
        Assert.Equal("2", page())
        w.cb_front.PerformClick()
        Assert.Equal("1", page())
        w.Close()
    End Sub

    Private Shared Function OkButton(c As Control) As Button
        ' A depth-first search through nested controls for the first button whose text is "OK"; it
        ' returns Nothing if none is found.
        For Each k As Control In c.Controls
            If TypeOf k Is Button AndAlso k.Text = "OK" Then Return CType(k, Button)
            Dim b As Button = OkButton(k)
            If b IsNot Nothing Then Return b
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub Print_sends_the_report_to_the_pdf_printer()
        Dim pdf As String = "/root/PDF", t0 As Date = Date.Now
        Dim w As w_syukei = Syukei(1)
        WhenShown(Of Form)(Sub(f) OkButton(f).PerformClick())
        w.cb_print.PerformClick()
        w.Close()
        Dim found As Boolean
        For i As Integer = 1 To 60
            ' Polls up to 30 seconds for a PDF written since one second before the test began.
            found = IO.Directory.Exists(pdf) AndAlso IO.Directory.GetFiles(pdf, "*.pdf").Any(Function(p) IO.File.GetLastWriteTime(p) >= t0.AddSeconds(-1))
            If found Then Exit For
            Threading.Thread.Sleep(500)
        Next
        Assert.True(found)
    End Sub

    <Fact>
    Public Sub Syukei_objects_carry_the_markers_w_syukei_replaces()
        For Each o As String In {"d_syobun_syukei", "d_syohin_syukei", "d_syobun_syohin_syukei", "d_irainusi_syukei", "d_irainusi_syohin_syukei"}
            Dim sql As String = New DataStore("list.pbl", o).GetSqlSelect()
            ' Every object's SQL must hold the markers w_syukei replaces: the add-where comment
            ' and the 1900 dates, which 483 and 484 show replaced in a query.
            For Each m As String In {"/* add where */", "cast('1900/01/01' as datetime)", "cast('1900/12/31' as datetime)", "v_syohin_detail", "m_syohin"}
                Assert.Contains(m, sql)
            Next
            ' Apart from the marker the SQL has no where clause of its own, so the window's
            ' condition is the only one.
            Assert.DoesNotContain(" where ", sql.Replace("/* add where */", "").ToLower())
            ' The extra cast columns appear exactly in the d_sy objects other than
            ' d_syobun_syukei.
            Assert.Equal(o.StartsWith("d_sy") AndAlso o <> "d_syobun_syukei", sql.Contains("cast('0' as numeric(9,0))") AndAlso sql.Contains("cast('irai_name' as nvarchar(50))"))
        Next
    End Sub
End Class
