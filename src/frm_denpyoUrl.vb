Option Strict Off
Option Explicit On
''' <summary>
''' 宅配伝票参照。設定ファイルの appSettings "denpyoUrl.名前" に並ぶ運送会社の伝票照会ページを一覧し、
''' 選んだページを w_about のリンクと同じく Process.Start で開く。
''' </summary>
Public Class frm_denpyoUrl
    Inherits System.Windows.Forms.Form

    Friend WithEvents lst_url As System.Windows.Forms.ListBox
    Friend WithEvents cb_open As System.Windows.Forms.Button
    Friend WithEvents cb_close As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' is_url holds the addresses in the same order as lst_url items, so a list index selects its
    ''' URL.
    ''' </summary>
    Public is_url As New ArrayList

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.lst_url = New System.Windows.Forms.ListBox
        Me.cb_open = New System.Windows.Forms.Button
        Me.cb_close = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        Me.lst_url.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lst_url.ItemHeight = 20
        Me.lst_url.Name = "lst_url"
        Me.cb_open.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.cb_open.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_open.Name = "cb_open"
        Me.cb_open.Size = New System.Drawing.Size(104, 48)
        Me.cb_open.Text = "開く"
        Me.cb_close.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.cb_close.Dock = System.Windows.Forms.DockStyle.Right
        Me.cb_close.Name = "cb_close"
        Me.cb_close.Size = New System.Drawing.Size(104, 48)
        Me.cb_close.Text = "閉じる"
        Me.Panel1.Controls.Add(Me.cb_open)
        Me.Panel1.Controls.Add(Me.cb_close)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Size = New System.Drawing.Size(360, 48)
        Me.BackColor = System.Drawing.Color.Lavender
        Me.ClientSize = New System.Drawing.Size(360, 240)
        Me.Controls.Add(Me.lst_url)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Name = "frm_denpyoUrl"
        Me.Text = "宅配伝票参照"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Private Sub frm_denpyoUrl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim key As String
        For Each key In System.Configuration.ConfigurationSettings.AppSettings.AllKeys
            If key.StartsWith("denpyoUrl.") Then
                ' Substring(10) removes the 10-character prefix "denpyoUrl.", so key "denpyoUrl.A"
                ' is listed as "A".
                lst_url.Items.Add(key.Substring(10))
                is_url.Add(System.Configuration.ConfigurationSettings.AppSettings.Get(key))
            End If
        Next
        ' The first entry is preselected so Open works at once; with no matching keys the list
        ' stays empty.
        If lst_url.Items.Count > 0 Then lst_url.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Double-clicking a list entry runs the same code as the Open button.
    ''' </summary>
    Private Sub cb_open_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_open.Click, lst_url.DoubleClick
        ' With no selection there is nothing to open.
        If lst_url.SelectedIndex < 0 Then Exit Sub
        Try
            System.Diagnostics.Process.Start(is_url(lst_url.SelectedIndex))
        Catch ex As System.ComponentModel.Win32Exception
            ' Mono on Linux opens no address by itself: xdg-open hands it to the desktop's browser.
            System.Diagnostics.Process.Start("xdg-open", is_url(lst_url.SelectedIndex))
        End Try
    End Sub

    Private Sub cb_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_close.Click
        Me.Close()
    End Sub

End Class
