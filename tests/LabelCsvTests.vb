Imports System.Data.Odbc
Imports System.Reflection
Imports Sybase.DataWindow
Imports takuhai_f

''' <summary>
''' はがき・ラベル印刷 (12/18 labels a sheet, postcards through w_dm_option) and 依頼主届け先データ出力 (CSV, list print), each
''' window opened from frm_mdi's menu, on the clients ラベル一郎/二郎/三郎 and destinations ラベル届先A/B of data/labels/rows.sql.
''' </summary>
Public Class LabelCsvTests
    Implements IDisposable
    ''' <summary>
    ''' t0 limits the PDF search to files written during this test. dog comes from Watchdog and is
    ''' handed to NoneUnanswered at Dispose. Restore holds the statement that puts slip type 52
    ''' back.
    ''' </summary>
    Private ReadOnly Db As OdbcConnection, mdi As frm_mdi, t0 As Date = Date.Now, dog As Timer = Watchdog(), Restore As String
    ''' <summary>
    ''' The script runs in the constructor. Its text up to the first "insert" runs again in Dispose,
    ''' so everything before that point must remove the label rows.
    ''' </summary>
    Private ReadOnly sql As String = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "labels", "rows.sql"))

    ''' <summary>
    ''' xUnit builds a new instance for every test, so each test gets fresh rows, a fresh slip-type
    ''' 52 setting and its own main window.
    ''' </summary>
    Public Sub New()
        TestDb.Connect()
        Db = TestDb.Odbc()
        Db.Open()
        Q(sql)
        ' はがき (52) prints on the PDF printer's A4; its printer and paper are put back at the end
        Restore = Q("select format('update m_dentype set papersizeno = %L, prtname = %L, default_printer = %L where dentype = ''52'';', papersizeno, prtname, default_printer) from m_dentype where dentype = '52'")
        ' getpapersize answers lines of "number<TAB>name" separated by CRLF; the line ending in
        ' "<TAB>A4" gives its number, so a line "n<TAB>A4" yields n. First throws if the PDF queue
        ' has no A4.
        Dim a4 As String = Split(DenPrint.getpapersize("PDF", ""), vbCrLf).First(Function(r) r.EndsWith(vbTab & "A4")).Split(vbTab(0))(0)
        Q("update m_dentype set default_printer = 'PDF', papersizeno = " & a4 & ", prtname = 'A4' where dentype = '52'")
        mdi = New frm_mdi
        mdi.Show()
    End Sub
    ''' <summary>
    ''' Windows close before the rows they show are deleted. The clean-up part of the script and
    ''' Restore run as one batch, and the connection closes before the watchdog is checked.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        mdi.Close()
        ' format's %L writes NULL for a null column, so Restore brings back null printers as well
        ' as set ones.
        Q(sql.Substring(0, sql.IndexOf("insert")) & Restore)
        Db.Close()
        NoneUnanswered(dog)
    End Sub
    Private Function Q(s As String) As String
        ' Convert.ToString turns a null result into an empty string, which the callers compare
        ' against.
        Return Convert.ToString(OdbcScalar(Db, s))
    End Function

    ' OK on the print dialog (or a message box)
    Private Shared Sub Ok()
        ' Registered before the click that opens the dialog, because PerformClick does not return
        ' while a modal dialog is up. A form with no AcceptButton, such as a bare notice, is
        ' simply closed.
        WhenShown(Of Form)(Sub(f) If f.AcceptButton IsNot Nothing Then f.AcceptButton.PerformClick() Else f.Close())
    End Sub
    Private Shared Function Col(dw As Object, c As String) As String
        ' Each row 1..RowCount is evaluated with Describe("Evaluate(...)"), so computed columns
        ' come out as the report shows them. Zero rows give an empty string. dw is late-bound so
        ' that both controls and drop-down children work.
        Return String.Join(",", Enumerable.Range(1, CInt(dw.RowCount)).Select(Function(r) CStr(dw.Describe("Evaluate('" & c & "', " & r & ")"))))
    End Function
    Private Function Open(Of T As Form)(item As MenuItem) As T
        item.PerformClick()
        ' The menu item opens a new window; the newest one of that type is the last MDI child.
        Return mdi.MdiChildren.OfType(Of T)().Last()
    End Function
    ' the label window, narrowed to the test's rows by name
    Private Function Labels(todoke As Boolean) As w_label_print
        ' The label window searches by client name for "ラベル", which keeps the list to the script's
        ' rows. rb_todoke switches between destinations and clients.
        Dim w As w_label_print = Open(Of w_label_print)(mdi.MenuItem27)
        w.rb_todoke.Checked = todoke
        w.rb_irainame.Checked = True
        w.txt_iraival.Text = "ラベル"
        Return w
    End Function
    Private Function Preview(w As w_label_print, dentype As String) As w_label_preview
        ' Row 1 of dw_2 holds the chosen slip type. Nothing is returned when no preview window
        ' opens, which happens for postcards or when nothing is ticked.
        w.dw_2.SetItemString(1, "dentype", dentype)
        w.cb_print.PerformClick()
        Return mdi.MdiChildren.OfType(Of w_label_preview)().LastOrDefault()
    End Function
    ' the words of page 1 of a PDF printed since the test began that holds want, with their left and top as fractions of the page
    Private Function Pdf(want As String) As List(Of Tuple(Of String, Double, Double))
        ' Matches the word elements of pdftotext -bbox output and captures xMin, yMin and the word
        ' text.
        Dim rx As New Text.RegularExpressions.Regex("<word xMin=""([\d.]+)"" yMin=""([\d.]+)""[^>]*>([^<]*)<")
        ' 60 tries at 500 ms give the PDF printer about 30 seconds to write the file.
        For i As Integer = 1 To 60
            ' The one-second slack covers file times coarser than t0.
            For Each f As String In IO.Directory.GetFiles("/root/PDF", "*.pdf").Where(Function(p) IO.File.GetLastWriteTime(p) >= t0.AddSeconds(-1))
                Dim p As Process = Process.Start(New ProcessStartInfo("pdftotext", "-bbox -l 1 """ & f & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                Dim o As String = p.StandardOutput.ReadToEnd(), pg = Text.RegularExpressions.Regex.Match(o, "<page width=""([\d.]+)"" height=""([\d.]+)""")
                ' PDFs from other tests are skipped because they lack the wanted text.
                If Not o.Contains(want) OrElse Not pg.Success Then Continue For
                ' Positions are divided by the page size; for example xMin 300 on a 600-wide page
                ' gives 0.5, the right half.
                Return rx.Matches(o).Cast(Of Text.RegularExpressions.Match)().Select(Function(m) Tuple.Create(m.Groups(3).Value,
                    Val(m.Groups(1).Value) / Val(pg.Groups(1).Value), Val(m.Groups(2).Value) / Val(pg.Groups(2).Value))).ToList()
            Next
            Threading.Thread.Sleep(500)
        Next
        ' An empty list makes the callers' First throw, which fails the test.
        Return New List(Of Tuple(Of String, Double, Double))
    End Function

    <Fact>
    Public Sub Labels_12_up_print_the_ticked_clients_from_the_chosen_start_position()
        Dim w As w_label_print = Labels(False)
        Assert.Equal("ラベル一郎,ラベル三郎,ラベル二郎", Col(w.dw_1, "name"))   ' by kana
        w.cb_print_chk.PerformClick()                                          ' すべてON
        ' Row 2 is ラベル三郎, so only 一郎 and 二郎 are printed.
        w.dw_1.SetItemString(2, "print_flg", "0")
        Dim v As w_label_preview = Preview(w, "997")
        Assert.Equal("d_list_customer_label", v.dw_1.DataWindowObject)
        Assert.Equal("ラベル一郎/ラベル商店様,ラベル二郎/様", Q("select string_agg(customer_name || '/' || customer_name2 || keisyo, ',' order by seq) from w_customer"))
        Assert.Equal("〒100-0001,〒530-0001", Col(v.dw_1, "zip_t"))
        ' The start-position dialog is modal, so its handler is set first. rb4 starts at the
        ' fourth label. The print dialog's OK is queued before cb_ok opens it.
        WhenShown(Of w_print_start)(Sub(f)
                                        f.rb4.Checked = True
                                        Ok()
                                        f.cb_ok.PerformClick()
                                    End Sub)
        v.cb_print.PerformClick()
        Assert.Equal(",,,ラベル一郎  様,ラベル二郎  様", Col(v.dw_1, "name_t"))   ' three empty labels first
        Dim words = Pdf("〒100-0001")
        Dim a = words.First(Function(t) t.Item1.StartsWith("ラベル一郎")), b = words.First(Function(t) t.Item1.StartsWith("ラベル二郎"))
        ' A 12-up sheet has two columns and six rows. Label 4 sits at x 0.5–1, y 1/6–2/6; label 5
        ' sits at x 0–0.5, y 2/6–3/6.
        Assert.InRange(a.Item2, 0.5, 1) : Assert.InRange(a.Item3, 1 / 6, 2 / 6)   ' 4th label: right, second row
        Assert.InRange(b.Item2, 0, 0.5) : Assert.InRange(b.Item3, 2 / 6, 3 / 6)   ' 5th: left, third row
        Assert.Contains(words, Function(t) t.Item1.Contains("東京都千代田区丸の内"))
    End Sub

    <Fact>
    Public Sub Labels_printed_again_start_at_the_new_start_position()
        Dim w As w_label_print = Labels(False)
        w.cb_print_chk.PerformClick()
        w.dw_1.SetItemString(2, "print_flg", "0")
        Dim v As w_label_preview = Preview(w, "997")
        ' Printing rb3 first would add two blank rows. Printing rb1 afterwards must leave none,
        ' which shows the blanks are rebuilt on every print and not kept.
        For Each rb As String In {"rb3", "rb1"}   ' the third label, then the first; the print dialog cancelled (no PDF to mix up with another test's)
            WhenShown(Of w_print_start)(Sub(f)
                                            CType(f.Controls.Find(rb, True)(0), RadioButton).Checked = True
                                            WhenShown(Of Form)(Sub(d) d.Close())
                                            f.cb_ok.PerformClick()
                                        End Sub)
            v.cb_print.PerformClick()
        Next
        Assert.Equal("ラベル一郎  様,ラベル二郎  様", Col(v.dw_1, "name_t"))   ' the blank labels of the first print are gone
    End Sub

    <Fact>
    Public Sub Labels_18_up_print_destinations_three_across_without_asking_a_start()
        Dim w As w_label_print = Labels(True)
        Assert.Equal("ラベル届先A,ラベル届先B", Col(w.dw_1, "name"))
        w.cb_print_chk.PerformClick()
        ' Type 998 asks for no start position, so only the print dialog's OK is queued.
        Dim v As w_label_preview = Preview(w, "998")
        Assert.Equal("d_list_customer_label_18", v.dw_1.DataWindowObject)
        Ok()
        v.cb_print.PerformClick()
        Assert.Equal(2, v.dw_1.RowCount)
        Dim words = Pdf("〒900-0001")
        ' With three labels across, the second one lies between 1/3 and 2/3 of the width.
        Assert.InRange(words.First(Function(t) t.Item1.StartsWith("ラベル届先B")).Item2, 1 / 3, 2 / 3)   ' second of three across
    End Sub

    <Fact>
    Public Sub Postcard_types_hand_the_ticked_rows_to_w_dm_option_and_the_slip_printer()
        Dim w As w_label_print = Labels(False)
        Assert.Equal("52", w.dw_2.GetItemString(1, "dentype"))
        Assert.Equal("52,53,54,997,998", Col(w.dw_2.GetChild("dentype"), "dentype"))
        ' Row 3 is ラベル二郎, which by the kana order is the only row ticked here.
        w.dw_1.SetItemString(3, "print_flg", "1")   ' ラベル二郎
        WhenShown(Of w_dm_option)(Sub(f) f.cb_ok.PerformClick())
        ' Postcard types open no preview. After w_dm_option's OK, the slip goes to type 52's
        ' printer, set to PDF on A4 in the constructor.
        Assert.Null(Preview(w, "52"))
        Assert.Contains(Pdf("06-7000-0002"), Function(t) t.Item1.Contains("大阪府大阪市北区梅田"))
    End Sub

    <Fact>
    Public Sub Label_search_is_a_substring_match_and_only_shown_ticked_rows_print()
        Dim w As w_label_print = Labels(False)
        ' Each triple is a search radio, a text and the expected names. The hits show the text may
        ' sit anywhere in the phone number, furigana or address.
        For Each c In {({w.rb_iraitel, "7000-000", "ラベル一郎,ラベル二郎"}), ({w.rb_iraifuri, "サブロウ", "ラベル三郎"}), ({w.rb_iraiadd, "梅田", "ラベル二郎"})}
            CType(c(0), RadioButton).Checked = True
            w.txt_iraival.Text = CStr(c(1))
            Assert.Equal(c(2), Col(w.dw_1, "name"))
        Next
        ' Only the shown rows are ticked, and after the 梅田 search that is ラベル二郎 alone.
        w.cb_print_chk.PerformClick()          ' ticks ラベル二郎 only
        w.txt_iraival.Text = "東京"             ' ラベル一郎, not ticked
        ' Answers the "no data to print" message box. ラベル一郎 is shown but not ticked, so Preview
        ' returns nothing.
        Ok()
        Assert.Null(Preview(w, "997"))         ' 印刷対象となるデータがありません
        w.txt_iraival.Text = ""
        w.rb_irainame.Checked = True
        w.txt_iraival.Text = "ラベル"
        ' The extra condition with kaisu 1 keeps clients who bought at least once; ラベル二郎 is the
        ' only one.
        WhenShown(Of w_add_siborikomi)(Sub(f)
                                           f.dw_1.SetItemDecimal(1, "kaisu", 1)
                                           f.cb_ok.PerformClick()
                                       End Sub)
        w.cb_add_sibori.PerformClick()         ' bought at least once
        Assert.Equal("ラベル二郎", Col(w.dw_1, "name"))
        Assert.Equal("ラベル二郎", Col(Preview(w, "997").dw_1, "customer_name"))
    End Sub

    Private Function Export(w As frm_exportcsv) As String()
        Dim f As String = IO.Path.GetTempFileName()
        ' exportCSV is private, so reflection calls it with a fresh temp path. The file is read
        ' back as code page 932.
        w.GetType().GetMethod("exportCSV", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(w, {f})
        Return IO.File.ReadAllLines(f, Text.Encoding.GetEncoding(932))
    End Function

    <Fact>
    Public Sub Csv_export_writes_the_shown_clients_or_destinations_with_the_tags_as_headings()
        Dim w As frm_exportcsv = Open(Of frm_exportcsv)(mdi.MenuItem26)
        w.rb_irainame.Checked = True
        w.txt_iraival.Text = "ラベル"
        Dim id As String = Q("select id from m_irainusi where irai_name = 'ラベル一郎'")
        Dim l As String() = Export(w)
        ' Every field is quoted, and each line ends with a comma.
        Assert.Equal("""依頼主No"",""依頼主名"",""名称２"",""フリガナ"",""郵便番号"",""住所１"",""住所２"",""TEL"",""FAX"",""携帯"",""メール"",""仲介者"",""メモ"",""登録日"",", l(0))
        ' The registration date is expected in the current culture's default format.
        Assert.Equal("""" & id & """,""ラベル一郎"",""ラベル商店"",""ラベルイチロウ"",""1000001"",""東京都千代田区丸の内"",""1-1"",""03-7000-0001"",""03-7000-0009"","""","""","""","""",""" & #1/2/2030 3:04:05 AM#.ToString() & """,", l(1))
        ' One heading line plus the three clients.
        Assert.Equal(4, l.Length)
        w.rb_todoke.Checked = True
        w.txt_iraival.Text = "ラベル届先"
        l = Export(w)
        Assert.StartsWith("""届け先No"",""依頼主No"",""依頼主名"",""届け先名"",", l(0))
        Assert.Contains(",""" & id & """,""ラベル一郎"",""ラベル届先A"",", l(1))
        ' One heading line plus the two destinations.
        Assert.Equal(3, l.Length)
        ' Queued for the print dialog that Button2 opens.
        Ok()
        w.Button2.PerformClick()               ' 印刷
        Dim words = Pdf("届け先一覧")
        Assert.Contains(words, Function(t) t.Item1.Contains("ラベル届先B"))
    End Sub

    <Fact>
    Public Sub Csv_search_is_a_prefix_match_and_the_extra_condition_narrows_clients()
        Dim w As frm_exportcsv = Open(Of frm_exportcsv)(mdi.MenuItem26)
        w.rb_iraiadd.Checked = True
        ' "大阪市" stands in the middle of the address and finds nothing, while the start of the
        ' address finds ラベル二郎. This shows the CSV window matches prefixes, unlike the label
        ' window.
        w.txt_iraival.Text = "大阪市"
        Assert.Equal(0, w.dw_1.RowCount)
        w.txt_iraival.Text = "大阪府大阪市北区梅"
        Assert.Equal("ラベル二郎", Col(w.dw_1, "irai_name"))
        w.rb_irainame.Checked = True
        w.txt_iraival.Text = "ラベル"
        WhenShown(Of w_add_siborikomi)(Sub(f)
                                           f.dw_1.SetItemDecimal(1, "kaisu", 1)
                                           f.cb_ok.PerformClick()
                                       End Sub)
        w.cb_add_sibori.PerformClick()
        ' Each call writes a new temp file. Only the heading and ラベル二郎 remain.
        Assert.Equal(2, Export(w).Length)
        Assert.Contains("ラベル二郎", Export(w)(1))
    End Sub
End Class
