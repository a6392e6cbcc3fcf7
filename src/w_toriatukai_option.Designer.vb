Partial Class w_toriatukai_option
    Inherits System.Windows.Forms.Form

    'ãƒ•ã‚©ãƒ¼ãƒ ãŒã‚³ãƒ³ãƒãƒ¼ãƒãƒ³ãƒˆã®ä¸€è¦§ã‚’ã‚¯ãƒªãƒ¼ãƒ³ã‚¢ãƒƒãƒ—ã™ã‚‹ãŸã‚ã«dispose ã‚’ã‚ªãƒ¼ãƒãƒ¼ãƒ©ã‚¤ãƒ‰ã—ã¾ã™ã€‚
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents dw_1 As Sybase.DataWindow.DataWindowControl
    Friend WithEvents cb_cancel As System.Windows.Forms.Button
    Friend WithEvents cb_ok As System.Windows.Forms.Button
    'ãƒ¡ãƒ¢: ä»¥ä¸‹ã®ãƒ—ãƒ­ã‚·ãƒ¼ã‚¸ãƒ£ã¯ Windows フォーム デザイナーで必要です。
    'ä¿®æ­£ã™ã‚‹ã«ã¯ã€Windows フォーム デザイナーを使用していã¾ã™ã€‚  
    ' コード エディタを使って修正ã—ãªã„ã§ãã ã•ã„ã€‚
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.dw_1 = New Sybase.DataWindow.DataWindowControl
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.cb_cancel = New System.Windows.Forms.Button
        Me.cb_ok = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.dw_1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(298, 128)
        Me.Panel1.TabIndex = 0
        '
        'dw_1
        '
        Me.dw_1.BorderStyle = Sybase.DataWindow.DataWindowBorderStyle.none
        Me.dw_1.DataWindowObject = "d_toriatukai_option"
        Me.dw_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dw_1.LibraryList = "list.pbl"
        Me.dw_1.Location = New System.Drawing.Point(0, 0)
        Me.dw_1.Name = "dw_1"
        Me.dw_1.Size = New System.Drawing.Size(298, 128)
        Me.dw_1.TabIndex = 0
        Me.dw_1.Text = "DataWindowControl1"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Lavender
        Me.Panel2.Controls.Add(Me.cb_cancel)
        Me.Panel2.Controls.Add(Me.cb_ok)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 64)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(298, 64)
        Me.Panel2.TabIndex = 1
        '
        'cb_cancel
        '
        Me.cb_cancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_cancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cb_cancel.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_cancel.Location = New System.Drawing.Point(168, 8)
        Me.cb_cancel.Name = "cb_cancel"
        Me.cb_cancel.Size = New System.Drawing.Size(88, 40)
        Me.cb_cancel.TabIndex = 1
        Me.cb_cancel.Text = "ｷｬﾝｾﾙ"
        '
        'cb_ok
        '
        Me.cb_ok.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_ok.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cb_ok.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_ok.Location = New System.Drawing.Point(40, 8)
        Me.cb_ok.Name = "cb_ok"
        Me.cb_ok.Size = New System.Drawing.Size(88, 40)
        Me.cb_ok.TabIndex = 0
        Me.cb_ok.Text = "OK"
        '
        'w_toriatukai_option
        '
        Me.AutoScale = False
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(298, 128)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "w_toriatukai_option"
        Me.Text = "条件指定"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
