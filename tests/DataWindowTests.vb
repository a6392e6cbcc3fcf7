Imports System.Data.Odbc
Imports System.Linq
Imports Sybase.DataWindow
Imports takuhai_f

''' <summary>
''' The DataWindow stand-in on the stand-in database: test objects in tests/dw/test (table dwt_item, made here),
''' modCommon's helpers, the retrieve/update round trip, row statuses, the filter/sort/find dialect, Describe answers.
''' </summary>
Public Class DataWindowTests
    Implements IDisposable
    Private ReadOnly db As OdbcConnection

    Public Sub New()
        TestDb.Connect()
        db = TestDb.Odbc()
        db.Open()
        Q("CREATE TABLE IF NOT EXISTS dwt_item (id serial PRIMARY KEY, cd char(10) NOT NULL, name varchar(40), amount numeric(9,0)," &
          " kbn char(1), grp char(2), dt timestamp, company_cd char(5), toroku_dt timestamp, koshin_dt timestamp)")
        Q("DELETE FROM dwt_item")
        Q("INSERT INTO dwt_item (cd, name, amount, kbn, company_cd, dt) VALUES ('b', 'Bob', 2, '1', '00001', '2024-03-01')," &
          " ('a', 'Ann', 5, '2', '00001', NULL), ('c', 'Cid', 9, '1', '00001', '2024-04-01'), ('z', 'Zed', 1, '1', '00002', NULL)")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Q("DROP TABLE dwt_item")
        db.Close()
    End Sub

    Private Function Q(sql As String) As Object
        Return OdbcScalar(db, sql)
    End Function

    Private Function Item() As DataStore
        Dim d As New DataStore("test.pbl", "d_t_item")
        d.SetTransaction(SQLCA)
        Return d
    End Function

    <Fact>
    Public Sub ModCommon_helpers_on_a_control()
        Dim dw As New DataWindowControl With {.LibraryList = "test.pbl", .DataWindowObject = "d_t_item"}
        dw.SetTransaction(SQLCA)
        Assert.Equal(3, dw.Retrieve(gs_companycd))
        Assert.Equal(3L, f_setblankrow(dw, "kbn"))
        Assert.True(dw.GetChild("kbn").IsItemNull(1, "k"))
        Assert.Equal("特別", dw.GetChild("kbn").GetItemString(3, "n"))
        Assert.Equal(3L, f_child_retrieve(dw, "grp", "1"))
        Assert.Equal("A2", dw.GetChild("grp").GetItemString(2, "g"))
        Assert.Equal(-1L, f_setblankrow(dw, "name"))
        Assert.True(f_Check_Required(dw, 1))
        Assert.Equal(0L, f_Modified_and_Deleted_Count(dw))
        dw.SetItemString(1, "name", "Anne")
        dw.DeleteRow(2)
        Assert.Equal(2L, f_Modified_and_Deleted_Count(dw))
    End Sub

    <Fact>
    Public Sub Retrieve_edit_insert_delete_update_round_trip()
        Dim ds = Item()
        Assert.Equal(3, ds.Retrieve("00001"))
        Assert.Equal("a", ds.GetItemString(1, "cd_x").Trim())
        Assert.Equal(RowStatus.NotModified, ds.GetRowStatus(1, DataBuffer.Primary))
        ds.SetItemString(1, "name", "Ann's")
        Assert.Equal(RowStatus.DataModified, ds.GetRowStatus(1, DataBuffer.Primary))
        Dim r = ds.InsertRow(0)
        Assert.Equal(RowStatus.New, ds.GetRowStatus(r, DataBuffer.Primary))
        Assert.Equal(0D, ds.GetItemDecimal(r, "amount"))
        ds.SetItemString(r, "cd_x", "d") : ds.SetItemString(r, "company_cd", "00001")
        ds.SetItemDecimal(r, "amount", 7) : ds.SetItemDateTime(r, "dt", #5/6/2024 7:08:09 AM#)
        ds.SetItemDateTime(r, "toroku_dt", Date.Now)
        Assert.Equal(RowStatus.NewModified, ds.GetRowStatus(r, DataBuffer.Primary))
        ds.InsertRow(1)
        Assert.Equal(5, ds.RowCount)
        ds.DeleteRow(1)
        ds.DeleteRow(3)
        Assert.Equal(2, ds.ModifiedCount)
        Assert.Equal(1, ds.DeletedCount)
        ds.UpdateData(True, False)
        SQLCA.Commit()
        ds.ResetUpdateStatus()
        Assert.Equal(0, ds.ModifiedCount + ds.DeletedCount)
        Assert.True(ds.GetItemDecimal(3, "id") > 0)
        Assert.Equal(CInt(ds.GetItemDecimal(3, "id")), CInt(Q("SELECT id FROM dwt_item WHERE cd = 'd'")))
        Assert.Equal("Ann's", Q("SELECT name FROM dwt_item WHERE cd = 'a'"))
        Assert.Equal(0, CInt(Q("SELECT count(*) FROM dwt_item WHERE cd = 'c'")))
        Dim dw As New DataWindowControl With {.LibraryList = "test.pbl", .DataWindowObject = "d_t_item"}
        dw.SetTransaction(SQLCA)
        Assert.Equal(3, dw.Retrieve("00001"))
        Assert.Equal(#5/6/2024 7:08:09 AM#, dw.GetItemDateTime(3, "dt"))
        Assert.Equal("特別", dw.GetChild("kbn").GetItemString(dw.GetChild("kbn").FindRow("k = '2'", 1, 2), "n"))
        dw.SetItemNull(2, "name")
        dw.DeleteRow(3)
        dw.UpdateData(True, True)
        SQLCA.Commit()
        Assert.Equal(1, CInt(Q("SELECT count(*) FROM dwt_item WHERE cd = 'b' AND name IS NULL")))
        Assert.Equal(2, CInt(Q("SELECT count(*) FROM dwt_item WHERE company_cd = '00001'")))
        dw.SetItemString(1, "cd_x", Nothing)
        Dim ex = Assert.Throws(Of DbErrorException)(Sub() dw.UpdateData(True, False))
        Assert.Contains("null", ex.SqlErrorText)
        SQLCA.Rollback()
        Assert.Equal(RowStatus.DataModified, dw.GetRowStatus(1, DataBuffer.Primary))
    End Sub

    <Fact>
    Public Sub Filter_sort_find_and_computed_fields()
        Dim ds = Item()
        ds.Retrieve("00001")
        Assert.Equal(16D, ds.GetItemDecimal(1, "total"))
        Assert.Equal("a:Ann", ds.GetItemString(1, "label"))
        Assert.Equal("100-0001", ds.Describe("Evaluate(""'100-' + '0001'"", 1)"))
        Dim f = Function(expr As String)
                    ds.SetFilter(expr) : ds.Filter()
                    Return String.Join("", Enumerable.Range(1, ds.RowCount).Select(Function(i) ds.GetItemString(i, "cd_x").Trim()))
                End Function
        Assert.Equal("bc", f(" kbn = '1' "))
        Assert.Equal("abc", f(""))
        Assert.Equal("a", f(" isnull( dt ) "))
        Assert.Equal("ab", f("amount <= 5 and ( name like 'A%' or name like '%o%' )"))
        Assert.Equal("bc", f("dt between datetime('" & #3/1/2024#.ToString() & "') and datetime('2024/04/01 00:00:00')"))
        Assert.Equal("ac", f("kbn in ('2', '3') or not (amount < 9)"))
        ds.SetSort(" amount D, cd_x A ") : ds.Sort()
        Assert.Equal("ca", f("( amount in (5,9) )"))
        Assert.Equal("cab", f(""))
        Assert.Equal(2, ds.FindRow("cd_x = 'a' and amount = 5", 1, ds.RowCount))
        Assert.Equal(0, ds.FindRow("name = 'Nobody'", 1, ds.RowCount))
        Assert.Equal(3, ds.FindRow("id > 0", 3, 1))
    End Sub

    <Fact>
    Public Sub Describe_answers_the_forms_test()
        Dim dw As New DataWindowControl With {.LibraryList = "test.pbl", .DataWindowObject = "d_t_item"}
        Assert.Equal("10", dw.GetProperty("DataWindow.Column.Count"))
        Assert.Equal("cd_x", dw.Describe("#2.name"))
        Assert.Equal("yes", dw.Describe("#1.Key"))
        Assert.Equal("yes", dw.Describe("#1.Identity"))
        Assert.Equal("no", dw.Describe("#2.Key"))
        Assert.Equal("dddw", dw.Describe("#5.Edit.Style"))
        Assert.Equal("char(10)", dw.Describe("cd_x.coltype"))
        Assert.Equal("decimal(0)", dw.Describe("#4.coltype"))
        Assert.Equal("コード", dw.Describe("cd_x.Tag"))
        Assert.Equal("?", dw.Describe("name.Tag"))
        Assert.Equal("!", dw.Describe("nosuch.coltype"))
        dw.SetProperty("company_cd.initial", "00009")
        dw.Modify("DataWindow.Print.Copies = 2")
        Assert.Equal("2", dw.Describe("DataWindow.Print.Copies"))
        For i = 1 To 45
            dw.InsertRow(0)
        Next
        Assert.Equal("00009", dw.GetItemString(45, "company_cd"))
        Assert.Equal("2", dw.Describe("Evaluate('pagecount()', 45)"))
        Assert.Equal("2", dw.Describe("Evaluate('page()', 41)"))
        dw.SetColumn("name")
        Assert.Equal(3, dw.GetColumnNumber())
        dw.ScrollToRow(7)
        Assert.Equal(7, dw.CurrentRow)
    End Sub
End Class
