' About box that shows the executable's file version in Label2 on load, closes on Button1 and
' opens a web page from LinkLabel1.
Imports System.Diagnostics
Imports System.Reflection.Assembly


Partial Public Class w_about

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub w_about_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The version shown is the Win32 FileVersion resource of the running assembly's file, not
        ' the assembly version.
        Dim thisExe As System.Reflection.Assembly = _
        GetExecutingAssembly()
        '自分自身のこのアセンブリへの参照を取得する
        Dim fvi As FileVersionInfo = _
        FileVersionInfo.GetVersionInfo(thisExe.Location)
        'ファイルの取得

        'ファイルのバージョンを取得する
        Label2.Text = fvi.FileVersion

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        LinkLabel1.LinkVisited = True
        Try
            ' On Windows a bare address opens through the shell's default handler. Where that
            ' fails, Win32Exception triggers the second attempt; any other exception is not caught
            ' here.
            System.Diagnostics.Process.Start("http://www.synemex.com")
        Catch ex As System.ComponentModel.Win32Exception
            ' Mono on Linux opens no address by itself: xdg-open hands it to the desktop's browser.
            System.Diagnostics.Process.Start("xdg-open", "http://www.synemex.com")
        End Try

    End Sub
End Class
