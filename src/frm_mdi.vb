' Acts as the main window that holds the application's other forms. On load it opens the menu form
' inside itself, and each menu handler does one of five things: opens another form, rearranges the
' open child forms, starts a helper program or help file from the startup folder, or backs up the
' database. Forms given MdiParent = Me and opened with Show stay inside this window without
' blocking it. Forms opened with ShowDialog block until closed and are then disposed by the
' handler that opened them. Several child forms get a title, a layout name and a library file name
' through properties set before Show is called.
Option Strict Off
Option Explicit On
Partial Public Class frm_mdi
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化の後で InitializeComponent() 呼び出しを追加します。

    End Sub

    ''' <summary>
    ''' Load runs once, before the window first appears, so the menu form is already open as a child
    ''' when the parent becomes visible.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '起動時にメニューを表示する
        Dim w As New Frm_menu
        ' Setting MdiParent before Show makes the form open inside this window instead of as a
        ' separate top-level window.
        w.MdiParent = Me
        w.Show()

    End Sub

    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        'MDIの子フォームを重ねて表示する
        Me.LayoutMdi(MdiLayout.Cascade)
    End Sub

    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        'MDIの子フォームを左右に並べて表示する
        Me.LayoutMdi(MdiLayout.TileVertical)
    End Sub

    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        'MDIの子フォームを上下に並べて表示する
        Me.LayoutMdi(MdiLayout.TileHorizontal)
    End Sub

    ''' <summary>
    ''' ArrangeIcons only lines up minimized child forms; child windows that are not minimized keep
    ''' their size and position.
    ''' </summary>
    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        'MDIの子フォームを整列する
        Me.LayoutMdi(MdiLayout.ArrangeIcons)
    End Sub

    ''' <summary>
    ''' ShowDialog blocks here until the dialog closes, and a form shown modally is not disposed on
    ''' close, so Dispose releases it afterwards.
    ''' </summary>
    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        Dim w As New w_about
        w.ShowDialog()
        w.Dispose()
    End Sub

    Private Sub m_user_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_user.Click
        Dim w As New w_master_user
        w.MdiParent = Me
        w.Show()
    End Sub

    Private Sub m_option_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim w As New w_master_option
        w.MdiParent = Me
        w.Show()
    End Sub

    ''' <summary>
    ''' The title, layout name and library file are assigned before Show, so they are already set
    ''' when the form opens. The same pattern with other values is repeated in the handlers below.
    ''' </summary>
    Private Sub m_soryo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_soryo.Click
        Dim w As New w_master_maintenance
        w.MdiParent = Me
        w.w_title = "送料マスタ"
        w.dw_name = "d_m_soryo"
        w.dw_library = "takuhai_f.pbl"
        w.Show()
    End Sub

    Private Sub m_dentype_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_dentype.Click
        Dim w As New w_master_dentype
        w.MdiParent = Me
        w.w_title = "宅配伝票設定マスタ"
        w.dw_name = "d_m_dentype"
        w.dw_library = "takuhai_f.pbl"
        w.Show()
    End Sub

    Private Sub MenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem14.Click
        Dim w As New w_master_option
        w.MdiParent = Me
        w.Show()
    End Sub

    Private Sub m_syohin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_syohin.Click
        Dim w As New w_master_syohin
        w.MdiParent = Me
        w.Show()
    End Sub

    ''' <summary>
    ''' Application.Exit closes every open form, child forms included.
    ''' </summary>
    Private Sub MenuItem20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem20.Click
        Application.Exit()
    End Sub

    Private Sub MenuItem21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem21.Click

    End Sub

    Private Sub MenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem16.Click
        '郵便番号更新
        Dim w As New frm_import_zip
        w.ShowDialog()
        w.Dispose()

    End Sub

    Private Sub MenuItem15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem15.Click
        Dim cv As New frm_conversion
        cv.ShowDialog()
        cv.Dispose()
    End Sub

    Private Sub MenuItem23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem23.Click
        '代金回収状況
        Dim w As New w_kaisyujokyo
        w.MdiParent = Me
        w.w_title = "代金回収状況"
        w.dw_name = "d_kaisyujokyo"
        w.dw_library = "list.pbl"
        w.Show()
    End Sub

    Private Sub MenuItem24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem24.Click
        '依頼主届け先名簿
        Dim w As New w_irai_todoke_list
        w.MdiParent = Me
        w.w_title = "依頼主届け先名簿"
        w.dw_name = "d_irai_todoke_list"
        w.dw_library = "list.pbl"
        w.Show()
    End Sub

    Private Sub MenuItem25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem25.Click
        '顧客名簿管理
        Dim w As New w_main
        w.MdiParent = Me
        w.Show()
    End Sub

    Private Sub MenuItem26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem26.Click
        '依頼主届け先データ出力
        Dim w As New frm_exportcsv
        w.MdiParent = Me
        w.Show()
    End Sub

    Private Sub MenuItem27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem27.Click
        Dim w As New w_label_print
        w.MdiParent = Me
        w.Show()
    End Sub

    Private Sub MenuItem19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem19.Click
        ' Process.Start returns as soon as the program is launched, and this handler does not wait
        ' for it to finish.
        System.Diagnostics.Process.Start(Application.StartupPath + "\SystemBit.DBEInit.v10.exe")
    End Sub

    Private Sub MenuItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem17.Click
        ' Any failure in the file dialog, the connection or the backup reaches the Catch block.
        ' Its message is shown and the handler returns, so the completion message never appears
        ' after an error.
        Try
            ' Choosing Cancel returns before any connection is made.
            If sfd.ShowDialog() = DialogResult.Cancel Then Exit Sub

            Using ocn As New OleDb.OleDbConnection
            ' The connection opens the master catalog, using the server, user and password
            ' returned by the three get functions.
            ocn.ConnectionString = "Data Source=" & getoleserver() & _
            ";Provider=SQLOLEDB;Initial Catalog=master;User ID=" & _
            getoleuser() & ";Password=" & getolepass() & ";"
            ocn.Open()

            Using ocmd As New OleDb.OleDbCommand
            Dim sql As String
            ' Doubling single quotes keeps the chosen path valid inside the N'...' literal, so
            ' C:\bk\O'Neil.bak is sent as C:\bk\O''Neil.bak. INIT overwrites any backup sets
            ' already in that file, and STATS = 10 reports progress every 10 percent.
            sql = "BACKUP DATABASE [takuhai_f] TO  DISK = N'" + sfd.FileName.Replace("'", "''") + "' WITH  INIT ,  NOUNLOAD ,  NAME = N'TAKUHAI_F バックアップ',  NOSKIP ,  STATS = 10,  NOFORMAT "
            ocmd.CommandText = sql
            ocmd.CommandType = CommandType.Text
            ocmd.Connection = ocn
            ' ExecuteNonQuery returns only once the statement has finished or thrown, so reaching
            ' the success message means the server accepted the backup.
            ocmd.ExecuteNonQuery()
            ocmd.Dispose()
            End Using

            ocn.Close()
            ocn.Dispose()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try
        MessageBox.Show("完了しました。")

    End Sub

    Private Sub MenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem18.Click
        ' Answering No returns before anything is started.
        If MessageBox.Show("バックアップデータの読み込みを行いますがよろしいですか？", "", MessageBoxButtons.YesNo) = DialogResult.No Then Exit Sub

        ' The recovery program is started, and the application exits straight away without waiting
        ' for it.
        System.Diagnostics.Process.Start(Application.StartupPath + "\taFrecover.exe")
        Application.Exit()

    End Sub

    Private Sub MenuItem29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem29.Click
        Application.Exit()
    End Sub

    Private Sub MenuItem30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem30.Click
        ' ShowHelp opens the file at this path beside the executable.
        Help.ShowHelp(Me, Application.StartupPath & "\denpyou.chm")
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        Help.ShowHelp(Me, Application.StartupPath & "\help.pdf")
    End Sub

    Private Sub MenuItem33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem33.Click
        Dim w As New w_sinai_sigai_search
        w.ShowDialog()
        w.Dispose()
    End Sub

    Private Sub MenuItem35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem35.Click
        '処分日別集計 20051020
        Dim w As New w_syukei
        w.MdiParent = Me
        w.w_title = "売上集計表"
        w.dw_name = "d_syobun_syukei"
        w.dw_library = "list.pbl"
        w.Show()

    End Sub

    Private Sub MenuItem37_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem37.Click
        Dim f As New frm_denpyoUrl
        f.MdiParent = Me
        f.Show()
    End Sub

    Private Sub MenuItem38_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem38.Click
        ' Each click creates a new menu form, even when the one opened at load is still open.
        Dim w As New Frm_menu
        w.MdiParent = Me
        w.Show()
    End Sub
End Class
