Imports System.Collections.Generic
Imports System.Data.Odbc
Imports System.Linq
Imports System.Net
Imports System.Reflection
Imports System.Text
Imports Sybase.DataWindow
Imports takuhai_f

''' <summary>
''' 住所まわり: TEL→住所 on the stand-in phone directory, 〒・逆引検索 on m_zip, 市外市内検索, 郵便番号更新 (KEN_ALL.CSV named,
''' or ken_all.lzh fetched from 127.0.0.1:8089: an -lh0- archive made here of data/address/ken_all.csv). m_zip is put back.
''' </summary>
Public Class AddressTests
    Implements IDisposable
    ''' <summary>
    ''' Binding flags for the reflection calls below, which reach non-public instance members of the
    ''' DataWindow control and of the forms: methods, the MouseRow field and a form's msgbox_text
    ''' field.
    ''' </summary>
    Private Const NP As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
    ''' <summary>
    ''' db is a separate ODBC connection, used only by Q for setting up and checking tables. opened
    ''' records whether the constructor opened theConnection itself, so Dispose closes it only in
    ''' that case.
    ''' </summary>
    Private ReadOnly db As OdbcConnection, opened As Boolean
    ''' <summary>
    ''' The same sample file is used in two ways: it is named directly in the file import test, and
    ''' it is packed into the archive that the HTTP listener serves.
    ''' </summary>
    Private ReadOnly csv As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "address", "ken_all.csv")

    ''' <summary>
    ''' SQLCA is connected only if it is not connected yet, with AutoCommit off. m_zip is then
    ''' copied to zip_keep and emptied, so each test starts with an empty table and inserts the rows
    ''' it expects.
    ''' </summary>
    Public Sub New()
        If Not SQLCA.IsConnected Then
            SQLCA.ServerName = getoleserver() : SQLCA.Database = getoledbname() : SQLCA.UserId = getoleuser()
            SQLCA.Password = getolepass() : SQLCA.AutoCommit = False : SQLCA.Connect()
        End If
        ' The state is read before opening. A connection that is already open stays open after
        ' Dispose.
        opened = theConnection.State <> ConnectionState.Open
        If opened Then theConnection.ConnectionString = getConnStr() : theConnection.Open()
        db = TestDb.Odbc()
        db.Open()
        ' zip_keep is a temporary table, so it exists only in db's session. Statements that return
        ' no rows give Q an empty array.
        Q("CREATE TEMP TABLE zip_keep AS SELECT * FROM m_zip")
        Q("TRUNCATE m_zip")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The saved rows must go back before db.Close(), because the temporary table disappears
        ' with the session.
        Q("TRUNCATE m_zip") : Q("INSERT INTO m_zip SELECT * FROM zip_keep")
        db.Close()
        If opened Then theConnection.Close()
    End Sub

    ''' <summary>
    ''' Each result row becomes one string with its columns joined by "|" in column order. A null
    ''' column gives an empty part. For example, zip and address1 give "2310023|神奈川県横浜市中区山下町", and a
    ''' blank town shows as "||".
    ''' </summary>
    Private Function Q(sql As String) As String()
        Dim rows As New List(Of String)
        Using c As New OdbcCommand(sql, db), r As OdbcDataReader = c.ExecuteReader()
            While r.Read()
                rows.Add(String.Join("|", Enumerable.Range(0, r.FieldCount).Select(Function(i) r(i).ToString())))
            End While
        End Using
        Return rows.ToArray()
    End Function

    ' what the screen does on input: a Friend/Protected member of the DataWindow stand-in; text typed into a column
    ' (ItemChanged and all); a click on a row of a list
    Private Shared Sub Hook(o As Object, name As String, ParamArray args As Object())
        ' If no method has this name, GetMethod returns Nothing and the Invoke call fails with a
        ' NullReferenceException.
        o.GetType().GetMethod(name, NP).Invoke(o, args)
    End Sub
    Private Shared Sub Type(dw As DataWindowControl, col As String, text As String)
        ' ApplyEditText is called with row 1, so this helper always edits the first row, in the
        ' column set just before.
        dw.SetColumn(col)
        Hook(dw, "ApplyEditText", 1, col, text)
    End Sub
    Private Shared Sub ClickRow(dw As DataWindowControl, row As Integer)
        ' OnClick takes its row from the private MouseRow field, so setting that field stands in
        ' for the mouse being over the row.
        GetType(DataWindowControl).GetField("MouseRow", NP).SetValue(dw, row)
        Hook(dw, "OnClick", EventArgs.Empty)
    End Sub
    Private Shared Function Col(dw As DataWindowControl, name As String) As String()
        ' Gives the column's values for rows 1 to RowCount, or an empty array when the list has no
        ' rows.
        Return Enumerable.Range(1, dw.RowCount).Select(Function(r) dw.GetItemString(r, name)).ToArray()
    End Function

    ' While the code waits in modal windows, takes each new one in turn: a message box gets the button named by the
    ' step ("Yes", "OK"; closed when it has none), another window the step's action. Returns the messages shown.
    Private Shared Function OnModal(ParamArray steps As Object()) As List(Of String)
        ' Every 100 ms the last form in OpenForms is examined. Forms that are not modal, or were
        ' handled already, are skipped. This must be called before the click that blocks in
        ' ShowDialog, because the ticks run inside that modal loop. The returned list is filled
        ' later and should be read only after the blocking call returns.
        Dim seen As New List(Of String), done As New HashSet(Of Form), q As New Queue(Of Object)(steps), t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' Once all steps have been used, the timer stops. Any modal window
                               ' that opens after that is left for the test to handle.
                               If q.Count = 0 Then t.Stop() : Return
                               Dim f As Form = Application.OpenForms(Application.OpenForms.Count - 1)
                               If Not f.Modal OrElse done.Contains(f) Then Return
                               done.Add(f)
                               Dim m As FieldInfo = f.GetType().GetField("msgbox_text", NP)
                               ' A window without msgbox_text takes the next step as an Action(Of
                               ' Form). The steps must therefore match the order in which windows
                               ' appear: a button text given here fails the cast.
                               If m Is Nothing Then CType(q.Dequeue(), Action(Of Form))(f) : Return
                               seen.Add(CStr(m.GetValue(f)))
                               ' The button is matched on its exact caption. If no button matches,
                               ' the form is closed, as described in the comment above.
                               Dim b As Button = f.Controls.OfType(Of Button)().FirstOrDefault(Function(x) x.Text = CStr(q.Dequeue()))
                               If b Is Nothing Then f.Close() Else b.PerformClick()
                           End Sub
        t.Start()
        Return seen
    End Function

    ' 市外市内検索 driven as the user does: clicks rows of the lists, then 転記 (or 閉じる); what it showed
    Private Shared Function Pick(rows As Integer(), transfer As Boolean, got As List(Of String)) As Action(Of Form)
        ' Clicks row rows(i) in list i, in order, and then records five strings: the four lists
        ' joined with commas, and the zip with the composed address. For example, {1,1,1} gives
        ' "東京都", "千代田区", "丸の内", "" (the fourth list is never filled) and "100-0005 東京都千代田区丸の内".
        Return Sub(f As Form)
                   Dim s As w_sinai_sigai_search = CType(f, w_sinai_sigai_search)
                   Dim lists = {s.dw_1, s.dw_2, s.dw_3, s.dw_4}
                   For i As Integer = 0 To rows.Length - 1
                       ClickRow(lists(i), rows(i))
                   Next
                   got.AddRange({String.Join(",", Col(s.dw_1, "kenname")), String.Join(",", Col(s.dw_2, "cityname")),
                                 String.Join(",", Col(s.dw_3, "townname")), String.Join(",", Col(s.dw_4, "areaname")),
                                 s.sle_zip.Text & " " & s.sle_ken.Text & s.sle_city.Text & s.sle_town.Text & s.sle_townex.Text})
                   If transfer Then s.cb_tenki.PerformClick() Else s.cb_close.PerformClick()
               End Sub
    End Function

    <Fact>
    Public Sub Tel_number_fills_name_and_address_and_lists_every_hit()
        ' Typing the number runs the screen's own ItemChanged path. The dropdown of irai_name then
        ' lists both directory entries for that number.
        Dim w As New w_master_irainusi With {.is_kbn = "1"}
        w.Show()
        Type(w.dw_1, "irai_tel", "03-3211-0001")
        Dim d As DataWindowControl = w.dw_1
        Assert.Equal({"03-3211-0001", "丸の内物産株式会社", "本社", "1000005", "東京都千代田区", "丸の内１丁目１番１号"},
                     {"irai_tel", "irai_name", "irai_name2", "irai_zip", "irai_add1", "irai_add2"}.Select(Function(c) d.GetItemString(1, c)))
        Dim names As DataWindowChild = d.GetChild("irai_name")
        Assert.Equal({"本社", "物流部"}, Enumerable.Range(1, names.RowCount).Select(Function(r) names.GetItemString(r, "name2")))
        w.Close()
    End Sub

    <Fact>
    Public Sub Unknown_tel_number_opens_the_area_search_and_takes_its_address()
        Dim w As New w_master_todokesaki With {.is_kbn = "1", .irai_name = "依頼主"}
        w.Show()
        w.dw_1.SetItemString(1, "todoke_tel", "03-3211-9999")
        Dim got As New List(Of String)
        ' The steps are queued before the click: "Yes" answers the not-found question, and Pick
        ' then drives the area search and presses 転記. The zip is taken over without its hyphen.
        Dim msgs = OnModal("Yes", Pick({1, 1, 1}, True, got))
        w.cb_tel.PerformClick()
        Assert.Equal("該当データが見つかりませんでした。" & vbCrLf & "市外市内検索画面を開きますか ?", msgs.Single())
        Assert.Equal({"東京都", "千代田区", "丸の内", "", "100-0005 東京都千代田区丸の内"}, got)
        Assert.Equal({"1000005", "東京都千代田区", "丸の内"}, {"todoke_zip", "todoke_add1", "todoke_add2"}.Select(Function(c) w.dw_1.GetItemString(1, c)))
        w.Close()
    End Sub

    <Fact>
    Public Sub Zip_fills_the_address_or_lists_candidates_to_take()
        ' Two rows share zip 1000005 and one row has 2310023. This lets the test cover a unique
        ' zip, which is filled at once, and a duplicate zip, which is listed.
        Q("INSERT INTO m_zip VALUES ('1000005','東京都','千代田区','丸の内','東京都千代田区丸の内'), ('1000005','東京都','千代田区','丸の内（次のビルを除く）'," &
          "'東京都千代田区丸の内（次のビルを除く）'), ('2310023','神奈川県','横浜市中区','山下町','神奈川県横浜市中区山下町')")
        Dim w As New w_master_todokesaki With {.is_kbn = "1", .irai_name = "依頼主"}
        w.Show()
        Dim d As DataWindowControl = w.dw_1, addr = Function() d.GetItemString(1, "todoke_zip") & " " & d.GetItemString(1, "todoke_add1") & "/" & d.GetItemString(1, "todoke_add2")
        Type(d, "todoke_zip", "2310023")
        Assert.Equal("2310023 神奈川県横浜市中区/山下町", addr())
        Type(d, "todoke_zip", "1000005")
        ' With more than one match, the address is left as it was and the candidates go to dw_2.
        ' Clicking b_select on row 2 then takes the second candidate.
        Assert.Equal("1000005 神奈川県横浜市中区/山下町", addr())
        Assert.Equal({"丸の内", "丸の内（次のビルを除く）"}, Col(w.dw_2, "town"))
        Hook(w.dw_2, "RaiseButtonClicked", 2, "b_select")
        Assert.Equal("1000005 東京都千代田区/丸の内（次のビルを除く）", addr())
        d.SetItemString(1, "todoke_add1", "横浜市")
        w.cb_gyakuhiki.PerformClick()
        Assert.Equal({"2310023"}, Col(w.dw_2, "zip"))
        ' "100" is only part of a zip, yet both 1000005 rows are listed. "横浜市" likewise finds
        ' 2310023 by part of its address.
        d.SetItemString(1, "todoke_zip", "100")
        w.cb_yubin.PerformClick()
        Assert.Equal({"1000005", "1000005"}, Col(w.dw_2, "zip"))
        w.Close()
    End Sub

    <Fact>
    Public Sub Area_search_from_the_menu_cascades_down_to_an_office()
        Dim got As New List(Of String)
        ' The steps are queued before ShowDialog blocks. {2,2,1,2} picks 東京都, 新宿区, 西新宿 and 西新宿二丁目.
        ' Because transfer is False, 閉じる is pressed and ibl_rtn stays False.
        OnModal(Pick({2, 2, 1, 2}, False, got))
        Dim w As New w_sinai_sigai_search
        w.ShowDialog()
        Assert.Equal({"北海道,東京都,神奈川県,大阪府", "千代田区,新宿区", "西新宿,歌舞伎町", "西新宿一丁目,西新宿二丁目,西新宿三丁目",
                      "160-0023 東京都新宿区西新宿西新宿二丁目"}, got)
        Assert.False(w.ibl_rtn)
    End Sub

    <Fact>
    Public Sub Area_search_keeps_the_places_of_the_typed_area_code_and_all_lists_every_one()
        ' With "045-66" the lists keep only 神奈川県 and 山下町. cb_3 lists every town of the city, and
        ' cb_1 brings back all four prefectures and empties dw_3.
        Dim w As New w_sinai_sigai_search With {.ii_flg = 1}
        w.Show()
        w.sle_tel.Text = "045-66"
        w.cb_search.PerformClick()
        Assert.Equal({"神奈川県"}, Col(w.dw_1, "kenname"))
        ClickRow(w.dw_1, 1)
        ClickRow(w.dw_2, 1)
        Assert.Equal({"山下町"}, Col(w.dw_3, "townname"))
        w.cb_3.PerformClick()
        Assert.Equal({"山下町", "本町"}, Col(w.dw_3, "townname"))
        w.cb_1.PerformClick()
        Assert.Equal(4, w.dw_1.RowCount)
        Assert.Equal(0, w.dw_3.RowCount)
        w.Close()
    End Sub

    ' KEN_ALL.CSV packed as a stored (-lh0-) member: level-0 header (its size and byte sum first, CRC-16 of the data last)
    Private Shared Function Lzh(name As String, data As Byte()) As Byte()
        ' The header is first built without its two leading bytes. The size and the byte sum are
        ' prepended at the end. BinaryWriter writes each Integer as 4 little-endian bytes, and the
        ' packed size and the original size are the same length.
        Dim h As New IO.MemoryStream, bw As New IO.BinaryWriter(h), crc As Integer = 0, sum As Integer = 0
        bw.Write(Encoding.ASCII.GetBytes("-lh0-")) : bw.Write(data.Length) : bw.Write(data.Length) : bw.Write(&H50210000)
        bw.Write(New Byte() {&H20, 0, CByte(name.Length)}) : bw.Write(Encoding.ASCII.GetBytes(name))
        For Each b As Byte In data
            ' This is bitwise CRC-16 with the reflected polynomial &HA001, starting at 0. crc
            ' never goes above &HFFFF, so CUShort does not overflow.
            crc = crc Xor b
            For i As Integer = 1 To 8
                crc = If((crc And 1) = 1, (crc >> 1) Xor &HA001, crc >> 1)
            Next
        Next
        bw.Write(CUShort(crc))
        Dim hd As Byte() = h.ToArray()
        For Each b As Byte In hd : sum += b : Next
        ' The size byte counts the header only. For "ken_all.csv" it is 5+4+4+4+3+11+2 = 33. CByte
        ' throws if the header grows past 255 bytes, so the name must stay short. A closing zero
        ' byte follows the data.
        Return New Byte() {CByte(hd.Length), CByte(sum And 255)}.Concat(hd).Concat(data).Concat({CByte(0)}).ToArray()
    End Function

    <Fact>
    Public Sub Zip_update_fetches_the_archive_unpacks_it_and_refills_m_zip()
        ' BeginGetContext is called once, so the listener answers exactly one request, with the
        ' whole archive and its length.
        Dim arc As Byte() = Lzh("ken_all.csv", IO.File.ReadAllBytes(csv)), f As New frm_import_zip
        Dim http As New HttpListener
        http.Prefixes.Add("http://127.0.0.1:8089/")
        http.Start()
        http.BeginGetContext(Sub(ar)
                                 Dim c As HttpListenerContext = http.EndGetContext(ar)
                                 c.Response.ContentLength64 = arc.Length : c.Response.OutputStream.Write(arc, 0, arc.Length) : c.Response.Close()
                             End Sub, Nothing)
        Try
            f.Show()
            ' The answers, in order: "Yes" to fetch automatically when no file is named, "Yes" to
            ' start the conversion, and "OK" to the completion message.
            Dim msgs = OnModal("Yes", "Yes", "OK")
            f.cb_exec.PerformClick()
            Assert.Equal({"ファイル名が指定されていません。自動で取得を行いますか？", "コンバージョンを開始します。", "完了しました。"}, msgs)
        Finally
            ' The downloaded and unpacked files are deleted from StartupPath even when an
            ' assertion fails, so they never carry over into another test.
            http.Close() : f.Close()
            For Each n As String In {"ken_all.lzh", "ken_all.csv"}
                IO.File.Delete(IO.Path.Combine(Application.StartupPath, n))
            Next
        End Try
        Assert.Equal(4, Q("SELECT * FROM m_zip").Length)
        Assert.Equal({"2310023|神奈川県横浜市中区山下町"}, Q("SELECT zip, address1 FROM m_zip WHERE zip LIKE '231%'"))
    End Sub

    <Fact>
    Public Sub Zip_update_from_a_named_file_replaces_m_zip_and_blanks_the_catch_all_town()
        ' A stale row is inserted first to show that the import replaces m_zip instead of adding
        ' to it. A file is named here, so only two message boxes come up.
        Q("INSERT INTO m_zip VALUES ('9999999','古県','古市','古町','古県古市古町')")
        Dim f As New frm_import_zip
        f.Show()
        f.txt_filename.Text = csv
        Dim msgs = OnModal("Yes", "OK")
        f.cb_exec.PerformClick()
        f.Close()
        Assert.Equal({"コンバージョンを開始します。", "完了しました。"}, msgs)
        Assert.Equal({"1000000|東京都|千代田区||東京都千代田区", "1000005|東京都|千代田区|丸の内|東京都千代田区丸の内",
                      "1000005|東京都|千代田区|丸の内（次のビルを除く）|東京都千代田区丸の内（次のビルを除く）", "2310023|神奈川県|横浜市中区|山下町|神奈川県横浜市中区山下町"},
                     Q("SELECT zip, ken, city, town, address1 FROM m_zip ORDER BY zip, town"))
    End Sub

End Class
