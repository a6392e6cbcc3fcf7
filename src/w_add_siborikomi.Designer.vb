<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class w_add_siborikomi
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cb_cancel As System.Windows.Forms.Button
    Friend WithEvents cb_ok As System.Windows.Forms.Button
    Friend WithEvents dw_1 As Sybase.DataWindow.DataWindowControl

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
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
        Me.Panel1.Size = New System.Drawing.Size(370, 184)
        Me.Panel1.TabIndex = 8
        '
        'dw_1
        '
        Me.dw_1.BorderStyle = Sybase.DataWindow.DataWindowBorderStyle.None
        Me.dw_1.DataWindowObject = "d_add_siborikomi"
        Me.dw_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dw_1.LibraryList = "list.pbl"
        Me.dw_1.Location = New System.Drawing.Point(0, 0)
        Me.dw_1.Name = "dw_1"
        Me.dw_1.Size = New System.Drawing.Size(370, 184)
        Me.dw_1.TabIndex = 0
        Me.dw_1.Text = "DataWindowControl1"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.cb_cancel)
        Me.Panel2.Controls.Add(Me.cb_ok)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 120)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(370, 64)
        Me.Panel2.TabIndex = 9
        '
        'cb_cancel
        '
        Me.cb_cancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_cancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_cancel.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_cancel.Location = New System.Drawing.Point(216, 8)
        Me.cb_cancel.Name = "cb_cancel"
        Me.cb_cancel.Size = New System.Drawing.Size(88, 40)
        Me.cb_cancel.TabIndex = 9
        Me.cb_cancel.Text = "ｷｬﾝｾﾙ"
        '
        'cb_ok
        '
        Me.cb_ok.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_ok.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_ok.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_ok.Location = New System.Drawing.Point(64, 8)
        Me.cb_ok.Name = "cb_ok"
        Me.cb_ok.Size = New System.Drawing.Size(88, 40)
        Me.cb_ok.TabIndex = 8
        Me.cb_ok.Text = "検索"
        '
        'w_add_siborikomi
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.Color.Lavender
        Me.ClientSize = New System.Drawing.Size(370, 184)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "w_add_siborikomi"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "追加絞込"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
