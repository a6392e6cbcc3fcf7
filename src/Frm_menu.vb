' Main menu window whose buttons each open another window as a child of the same MDI parent that
' holds the menu. Some buttons first set a title, a data window name and a library name on the new
' window. The constructor takes the Close command off the window's system menu. The exit button
' sets a finish flag and ends the application. A tab-drawing routine paints each tab with the
' selected or unselected brushes held in [Global].
Option Strict On
Option Explicit On 

Public Class Frm_menu

#Region " Windows フォーム デザイナ生成のコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        Dim pWindowHandle As IntPtr

        ' A bRevert of 0 returns the window's own copy of the system menu, which can be edited.
        ' Reading Me.Handle here, after InitializeComponent, creates the window handle if it does
        ' not exist yet.
        pWindowHandle = GetSystemMenu(Me.Handle, 0)
        ' With MF_BYCOMMAND, nPosition is read as the command ID SC_CLOSE and not as a menu index,
        ' so the Close item goes wherever it sits in the menu.
        RemoveMenu(pWindowHandle, SC_CLOSE, MF_BYCOMMAND)

    End Sub

#End Region

#Region " 画面項目定義 "

    Private tpmanager As TabPageManager
    Private bFinished As Boolean = False

    Private Declare Function GetSystemMenu Lib "USER32.DLL" (ByVal hWnd As IntPtr, ByVal bRevert As Integer) As IntPtr
    Private Declare Function RemoveMenu Lib "USER32.DLL" (ByVal hMenu As IntPtr, ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer

    ''' <summary>
    ''' These are the standard Win32 values for the system Close command and for lookup by command
    ''' ID.
    ''' </summary>
    Private Shared SC_CLOSE As Integer = &HF060
    Private Shared MF_BYCOMMAND As Integer = &H0

#End Region

#Region " 画面イベント "

    Private Sub Frm_menu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Paints one tab per call: the background and centred caption come from the brushes in
    ''' [Global], and on the last tab the strip to its right is filled in as well.
    ''' </summary>
    Private Sub TabControl1_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs)
        'タブコントロールのサイズは「ItemSize」とする
        'TabPageの名前は「TabPage**」の順番とします
        Dim ts As TabControl = DirectCast(sender, TabControl)
        'TabPageの描画
        '選択されているか調べる
        Dim bSelected As Boolean = (e.State = DrawItemState.Selected)
        'フォント・色を設定
        Dim p As TabPage = ts.TabPages.Item(e.Index)
        '文字の色
        Dim foreBrush As System.Drawing.Brush
        'タブの背景色
        Dim backBrush As System.Drawing.Brush
        If bSelected Then
            foreBrush = [Global].tabselectfore

            backBrush = [Global].tabselectback
        Else
            foreBrush = [Global].tabunselectfore

            backBrush = [Global].tabunselectback
        End If
        '文字を描く範囲
        Dim rs As RectangleF
        Dim sf As StringFormat = New StringFormat()
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        '背景を塗る
        e.Graphics.FillRectangle(backBrush, e.Bounds)
        ' The integer Bounds is copied into a RectangleF so that DrawString can centre the caption
        ' on both axes with sf.
        rs = New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height)
        '文字列を描く
        e.Graphics.DrawString(p.Text, e.Font, foreBrush, rs, sf)
        '後始末
        Dim g As Graphics = e.Graphics
        ' Only on the last tab is the empty strip from its right edge to the control's right edge
        ' filled with Lavender. For example, a control 400 wide whose last tab ends at 300 gets a
        ' 100-wide strip at the tab's height.
        If e.Index = ts.TabCount - 1 Then
            Dim back As Brush = New SolidBrush(System.Drawing.Color.Lavender)
            Dim r As Rectangle = ts.GetTabRect(e.Index)
            ' This Graphics is created from the control's handle rather than taken from e, so this
            ' routine owns it and disposes it right after the fill.
            g = Graphics.FromHwnd(ts.Handle)
            g.FillRectangle(back, r.Right, r.Top, ts.Width - r.Right, r.Height)
            g.Dispose()
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        ' The flag is set before Application.Exit, so it already reads True when the forms close.
        bFinished = True
        Application.Exit()

    End Sub

    Private Sub cb_kokyaku_kanri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_kokyaku_kanri.Click

        Dim win As New w_main

        ' Taking the menu's own MdiParent makes the new window a sibling of the menu in the same
        ' container. If the menu has no MDI parent, the window opens as a separate top-level
        ' window.
        win.MdiParent = Me.MdiParent
        win.Show()

    End Sub

    Private Sub cb_irai_todoke_csv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_irai_todoke_csv.Click

        Dim win As New frm_exportcsv()

        win.MdiParent = Me.MdiParent
        win.Show()

    End Sub

    Private Sub cb_m_company_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_m_company.Click

        Dim win As New w_master_user

        win.MdiParent = Me.MdiParent
        win.Show()

    End Sub

    Private Sub cb_m_syohin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_m_syohin.Click

        Dim win As New w_master_syohin

        win.MdiParent = Me.MdiParent
        win.Show()

    End Sub

    Private Sub cb_m_soryo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_m_soryo.Click

        Dim win As New w_master_maintenance

        win.MdiParent = Me.MdiParent
        ' Title, data window name and library are assigned before Show, so they are in place
        ' before the window is displayed.
        win.w_title = "送料マスタ"
        win.dw_name = "d_m_soryo"
        win.dw_library = "takuhai_f.pbl"
        win.Show()

    End Sub

    Private Sub cb_m_denpyo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_m_denpyo.Click

        Dim win As New w_master_dentype

        win.MdiParent = Me.MdiParent
        win.w_title = "宅配伝票設定マスタ"
        win.dw_name = "d_m_dentype"
        win.dw_library = "takuhai_f.pbl"
        win.Show()

    End Sub

    Private Sub cb_m_option_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_m_option.Click

        Dim win As New w_master_option

        win.MdiParent = Me.MdiParent
        win.Show()

    End Sub

    Private Sub cb_list_syukei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_list_syukei.Click

        Dim win As New w_syukei

        win.MdiParent = Me.MdiParent
        ' The list windows follow the same pattern as the master windows, but they use the
        ' list.pbl library in place of takuhai_f.pbl.
        win.w_title = "売上集計表"
        win.dw_name = "d_syobun_syukei"
        win.dw_library = "list.pbl"
        win.Show()

    End Sub

    Private Sub cb_list_kaisyu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_list_kaisyu.Click

        Dim win As New w_kaisyujokyo

        win.MdiParent = Me.MdiParent
        win.w_title = "代金回収状況"
        win.dw_name = "d_kaisyujokyo"
        win.dw_library = "list.pbl"
        win.Show()

    End Sub

    Private Sub cb_list_meibo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_list_meibo.Click

        Dim win As New w_irai_todoke_list

        win.MdiParent = Me.MdiParent
        win.w_title = "依頼主届け先名簿"
        win.dw_name = "d_irai_todoke_list"
        win.dw_library = "list.pbl"
        win.Show()

    End Sub

    Private Sub cb_list_label_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_list_label.Click

        Dim win As New w_label_print()

        win.MdiParent = Me.MdiParent
        win.Show()

    End Sub

    Private Sub cb_web_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_web.Click

        ' A new instance is created on every click, so repeated clicks open several copies side by
        ' side.
        Dim win As New frm_denpyoUrl

        win.MdiParent = Me.MdiParent
        win.Show()

    End Sub

#End Region

End Class
