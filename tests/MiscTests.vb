Imports System.Net

''' <summary>
''' The MDI window's own jobs: 宅配伝票参照, the window menu, バージョン情報, 終了, the backup read back by the restore tool; its
''' modal windows disposed after use.
''' </summary>
Public Class MiscTests

    <Fact>
    Public Sub Denpyo_url_opens_the_chosen_page_of_the_settings()
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://127.0.0.1:8089/")
        listener.Start()
        Try
            ' xdg-open hands the address to $BROWSER; curl fetches it like a browser would.
            Environment.SetEnvironmentVariable("BROWSER", "curl -s -o /dev/null %s")
            Dim mdi As New takuhai_f.frm_mdi
            mdi.Show()
            mdi.MenuItem37.PerformClick()
            Dim f As takuhai_f.frm_denpyoUrl = mdi.MdiChildren.OfType(Of takuhai_f.frm_denpyoUrl)().Single()
            Assert.Equal("伝票照会", f.lst_url.SelectedItem)
            Dim ctx = listener.BeginGetContext(Nothing, Nothing)
            f.cb_open.PerformClick()
            Assert.True(ctx.AsyncWaitHandle.WaitOne(10000))
            Dim req = listener.EndGetContext(ctx)
            Assert.Equal("/track.html", req.Request.Url.AbsolutePath)
            req.Response.Close()
            mdi.Close()
        Finally
            listener.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Window_menu_tiles_the_children_side_by_side_and_exit_closes_all()
        Dim mdi As New takuhai_f.frm_mdi
        mdi.Show()
        mdi.MenuItem38.PerformClick()   ' ファイル > メニュー: a second menu window
        Application.DoEvents()
        mdi.MenuItem7.PerformClick()    ' 左右に並べて表示
        Dim c = mdi.MdiChildren
        Assert.Equal(2, c.Length)
        Assert.Equal(c(0).Top, c(1).Top)
        Assert.NotEqual(c(0).Left, c(1).Left)
        mdi.MenuItem29.PerformClick()   ' 終了
        Assert.True(mdi.IsDisposed OrElse Not mdi.Visible)
    End Sub

    <Fact>
    Public Sub Modal_windows_are_disposed_once_closed_so_a_collection_leaves_the_main_window_working()
        Dim mdi As New takuhai_f.frm_mdi, shown As New List(Of Form)
        Dim close As Action(Of Form) = Sub(f)
                                           shown.Add(f)
                                           f.Close()
                                       End Sub
        mdi.Show()
        WhenShown(Of takuhai_f.frm_import_zip)(close)
        mdi.MenuItem16.PerformClick()   ' 郵便番号更新
        WhenShown(Of takuhai_f.frm_conversion)(close)
        mdi.MenuItem15.PerformClick()   ' Ｖ３データ移行
        GC.Collect() : GC.WaitForPendingFinalizers()
        Assert.Equal(2, shown.Count)
        Assert.All(shown, Sub(f) Assert.True(f.IsDisposed))
        mdi.MenuItem38.PerformClick()   ' the main window still opens a menu window
        Assert.Equal(2, mdi.MdiChildren.Length)
        mdi.Close()
    End Sub

    <Fact>
    Public Sub About_window_opened_after_Mains_Mono_set_up_holds_its_close_button_and_its_link_reaches_the_browser()
        takuhai_f.Global.MonoForms()
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://*:8089/")
        listener.Start()
        Try
            ' The browser's curl asks the listener here, as a proxy, instead of the address's own server.
            Environment.SetEnvironmentVariable("BROWSER", "curl -s -o /dev/null %s")
            Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:8089")
            Dim mdi As New takuhai_f.frm_mdi
            mdi.Show()
            Dim inside As Boolean, ctx As IAsyncResult = listener.BeginGetContext(Nothing, Nothing)
            WhenShown(Of takuhai_f.w_about)(Sub(f)
                                                inside = f.ClientRectangle.Contains(f.Button1.Bounds)
                                                GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.LinkLabel1, {New LinkLabelLinkClickedEventArgs(f.LinkLabel1.Links(0))})
                                                f.Button1.PerformClick()
                                            End Sub)
            mdi.MenuItem5.PerformClick()    ' ヘルプ > バージョン情報
            Assert.True(mdi.Visible)
            mdi.Close()
            Assert.True(inside)
            Assert.True(ctx.AsyncWaitHandle.WaitOne(10000))
            Dim req = listener.EndGetContext(ctx)
            Assert.Equal("http://www.synemex.com/", req.Request.RawUrl)
            req.Response.Close()
        Finally
            Environment.SetEnvironmentVariable("http_proxy", Nothing)
            listener.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Backup_then_restore_brings_a_changed_row_back()
        ' frm_mdi's BACKUP statement names takuhai_f, the settings' database: the row is changed and the backup restored there.
        ' The file goes in a folder of its own, which the file dialog lists at once; the folder stays, as Mono's file
        ' dialogs open in the last one used.
        Dim file As String = IO.Path.Combine(IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "takuhaif-backup")).FullName, "backup.BAK")
        Using db As Odbc.OdbcConnection = TestDb.Odbc()
            db.Open()
            Dim name As Object = OdbcScalar(db, "select company_name from m_company where company_cd = '00001'")
            Dim mdi As New takuhai_f.frm_mdi
            mdi.Show()
            mdi.sfd.FileName = file
            Application.DoEvents()          ' (Mono: with the new window's messages pending, a file dialog closes at once)
            WhenShown(Of Form)(Sub(f)
                                   f.AcceptButton.PerformClick()           ' 保存
                                   WhenShown(Of Form)(Sub(m) m.Close())    ' 完了しました (or the error)
                               End Sub)
            mdi.MenuItem17.PerformClick()   ' ファイル > データのバックアップ
            mdi.Close()
            Try
                Assert.True(IO.File.Exists(file))
                OdbcScalar(db, "update m_company set company_name = 'バックアップ後' where company_cd = '00001'")
                Recover.Restore(file, getoleserver(), getoledbname(), getoleuser(), getolepass())
                Assert.Equal(name, OdbcScalar(db, "select company_name from m_company where company_cd = '00001'"))
            Finally
                Using c As New Odbc.OdbcCommand("update m_company set company_name = ? where company_cd = '00001'", db)
                    c.Parameters.AddWithValue("n", name) : c.ExecuteNonQuery()   ' when the restore failed
                End Using
                IO.File.Delete(file)
            End Try
        End Using
    End Sub

End Class
