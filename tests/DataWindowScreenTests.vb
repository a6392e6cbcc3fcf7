Imports System.Collections.Generic
Imports System.Linq
Imports Sybase.DataWindow

''' <summary>
''' The DataWindow control on screen and on paper: editing a cell through the in-place editor (ItemChanged, reject,
''' drop-down data value) and printing pages to the CUPS PDF printer. The test object is written beside the tests.
''' </summary>
Public Class DataWindowScreenTests

    Public Sub New()
        Dim d As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "dw", "screen")
        IO.Directory.CreateDirectory(d)
        IO.File.WriteAllText(IO.Path.Combine(d, "d_s_edit.xml"), "<dw presentation=""grid""><column name=""name"" coltype=""char(10)"" header=""名前""/>" &
            "<column name=""qty"" coltype=""long""/><column name=""kbn"" coltype=""char(1)"" edit=""dddw"" dddw=""d_s_kbn"" data=""k"" display=""n""/></dw>")
        IO.File.WriteAllText(IO.Path.Combine(d, "d_s_kbn.xml"), "<dw><column name=""k"" coltype=""char(1)""/><column name=""n"" coltype=""char(10)""/></dw>")
        IO.File.WriteAllText(IO.Path.Combine(d, "d_s_grp.xml"), "<dw presentation=""report"" rowsperpage=""3""><column name=""g"" coltype=""long""/><group by=""g"" newpage=""yes""/></dw>")
    End Sub

    <Fact>
    Public Sub Typing_into_a_cell_raises_ItemChanged_and_a_reject_keeps_the_old_value()
        Dim f As New Form, dw As New DataWindowControl With {.Dock = DockStyle.Fill, .LibraryList = "screen.pbl", .DataWindowObject = "d_s_edit"}
        f.Controls.Add(dw)
        dw.GetChild("kbn").ImportString("1" & vbTab & "一般" & vbLf & "2" & vbTab & "特別")
        dw.InsertRow(0) : dw.SetItemString(1, "name", "old") : dw.SetItemString(1, "kbn", "1")
        Dim seen As New List(Of String)
        AddHandler dw.ItemChanged, Sub(s, e)
                                       seen.Add(e.ColumnName & "=" & e.Data)
                                       If e.Data = "bad" Then e.Action = ItemChangedAction.Reject
                                       If e.ColumnName = "qty" AndAlso dw.AcceptText() Then seen.Add("stored " & dw.GetItemString(1, "qty"))
                                   End Sub
        AddHandler dw.ItemError, Sub(s, e)
                                     seen.Add("error " & e.Data)
                                     e.Action = ItemErrorAction.Reject
                                 End Sub
        f.Show() : Application.DoEvents()
        Dim box As TextBox = dw.Controls.OfType(Of TextBox)().First()
        dw.SetColumn("name")
        Assert.Equal("old", box.Text)
        box.Text = "bad"
        Assert.False(dw.AcceptText())
        Assert.Equal("old", dw.GetItemString(1, "name"))
        box.Text = "new"
        Assert.True(dw.AcceptText())
        Assert.Equal("new", dw.GetItemString(1, "name"))
        dw.SetColumn("qty") : box.Text = "1x"
        Assert.False(dw.AcceptText())
        box.Text = "7"
        Assert.True(dw.AcceptText())
        Assert.Equal(7D, dw.GetItemDecimal(1, "qty"))
        dw.SetColumn("kbn")
        Dim cb As ComboBox = dw.Controls.OfType(Of ComboBox)().First()
        Assert.Equal("一般", cb.Text)
        cb.Text = "特別"
        Assert.True(dw.AcceptText())
        Assert.Equal("2", dw.GetItemString(1, "kbn"))
        Assert.Equal({"name=bad", "name=new", "error 1x", "qty=7", "stored 7", "kbn=2"}, seen)
        f.Close()
    End Sub

    <Fact>
    Public Sub A_group_with_newpage_starts_a_page()
        Dim ds As New DataStore("screen.pbl", "d_s_grp")
        ds.ImportString("1" & vbLf & "1" & vbLf & "1" & vbLf & "1" & vbLf & "2")
        Assert.Equal({"1", "2", "3", "3"}, {ds.Describe("Evaluate('page()', 3)"), ds.Describe("Evaluate('page()', 4)"), ds.Describe("Evaluate('page()', 5)"), ds.Describe("Evaluate('pagecount()', 1)")})
    End Sub

    <Fact>
    Public Sub Print_puts_the_rows_of_the_chosen_page_into_a_pdf()
        Dim ds As New DataStore("screen.pbl", "d_s_edit")
        For i As Integer = 1 To 45
            ds.SetItemString(ds.InsertRow(0), "name", "行" & i)
        Next
        Assert.Equal("2", ds.Describe("Evaluate('pagecount()', 45)"))
        ds.Modify("DataWindow.Print.PrinterName = 'PDF'")
        ds.Modify("DataWindow.Print.Page.Range = '2'")
        Dim dir As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF"), t0 As Date = Date.Now.AddSeconds(-1)
        ds.Print(True)
        Dim text As String = ""
        For k As Integer = 1 To 60
            For Each p As String In If(IO.Directory.Exists(dir), IO.Directory.GetFiles(dir, "*.pdf"), {})
                If IO.File.GetLastWriteTime(p) < t0 Then Continue For
                Dim ps As New Diagnostics.ProcessStartInfo("pdftotext", """" & p & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True}
                Dim t As String = Diagnostics.Process.Start(ps).StandardOutput.ReadToEnd()
                If t.Contains("行45") Then text = t
            Next
            If text <> "" Then Exit For
            Threading.Thread.Sleep(500)
        Next
        Assert.Contains("名前", text)
        Assert.Contains("行41", text)
        Assert.DoesNotContain("行40", text)
    End Sub

End Class
