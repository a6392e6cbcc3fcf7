<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class w_lookup_syohin
#Region " Windows フォーム デザイナで必要です。 "
    '
    'UserControl1 は Windows フォーム デザイナで必要です。
    'この手順を使用して変更してください。
    'コード エディタを使用して変更しないでください。
    '
    Inherits System.Windows.Forms.Form

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents dw_1 As Sybase.DataWindow.DataWindowControl
    Friend WithEvents dw_3 As Sybase.DataWindow.DataWindowControl
    Friend WithEvents cb_cancel As System.Windows.Forms.Button
    Friend WithEvents cb_ok As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents dw_2 As Sybase.DataWindow.DataWindowControl

    ' メモ : 以下のプロシージャは Windows フォーム デザイナで必要です。
    ' Windows フォーム デザイナを使用して変更できます。  
    ' コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cb_cancel = New System.Windows.Forms.Button
        Me.cb_ok = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.dw_1 = New Sybase.DataWindow.DataWindowControl
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.dw_2 = New Sybase.DataWindow.DataWindowControl
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.dw_3 = New Sybase.DataWindow.DataWindowControl
        Me.Button1 = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Lavender
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.cb_cancel)
        Me.Panel1.Controls.Add(Me.cb_ok)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 326)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(874, 72)
        Me.Panel1.TabIndex = 0
        '
        'cb_cancel
        '
        Me.cb_cancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_cancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_cancel.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_cancel.Location = New System.Drawing.Point(472, 16)
        Me.cb_cancel.Name = "cb_cancel"
        Me.cb_cancel.Size = New System.Drawing.Size(88, 40)
        Me.cb_cancel.TabIndex = 1
        Me.cb_cancel.Text = "ｷｬﾝｾﾙ"
        '
        'cb_ok
        '
        Me.cb_ok.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_ok.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_ok.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_ok.Location = New System.Drawing.Point(312, 16)
        Me.cb_ok.Name = "cb_ok"
        Me.cb_ok.Size = New System.Drawing.Size(88, 40)
        Me.cb_ok.TabIndex = 0
        Me.cb_ok.Text = "決定"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.dw_1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(216, 326)
        Me.Panel2.TabIndex = 1
        '
        'dw_1
        '
        Me.dw_1.DataWindowObject = "d_lookup_hinmei"
        Me.dw_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dw_1.LibraryList = "main.pbl"
        Me.dw_1.Location = New System.Drawing.Point(0, 0)
        Me.dw_1.Name = "dw_1"
        Me.dw_1.ScrollBars = Sybase.DataWindow.DataWindowScrollBars.Vertical
        Me.dw_1.Size = New System.Drawing.Size(216, 326)
        Me.dw_1.TabIndex = 0
        Me.dw_1.Text = "DataWindowControl1"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.dw_2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(216, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(216, 326)
        Me.Panel3.TabIndex = 2
        '
        'dw_2
        '
        Me.dw_2.DataWindowObject = "d_lookup_hinsyu"
        Me.dw_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dw_2.LibraryList = "main.pbl"
        Me.dw_2.Location = New System.Drawing.Point(0, 0)
        Me.dw_2.Name = "dw_2"
        Me.dw_2.ScrollBars = Sybase.DataWindow.DataWindowScrollBars.Vertical
        Me.dw_2.Size = New System.Drawing.Size(216, 326)
        Me.dw_2.TabIndex = 0
        Me.dw_2.Text = "DataWindowControl1"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.dw_3)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(432, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(442, 326)
        Me.Panel4.TabIndex = 3
        '
        'dw_3
        '
        Me.dw_3.DataWindowObject = "d_lookup_syohin"
        Me.dw_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dw_3.LibraryList = "main.pbl"
        Me.dw_3.Location = New System.Drawing.Point(0, 0)
        Me.dw_3.Name = "dw_3"
        Me.dw_3.ScrollBars = Sybase.DataWindow.DataWindowScrollBars.Vertical
        Me.dw_3.Size = New System.Drawing.Size(442, 326)
        Me.dw_3.TabIndex = 0
        Me.dw_3.Text = "DataWindowControl2"
        '
        'Button1
        '
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.Location = New System.Drawing.Point(16, 16)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(88, 40)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "商品登録"
        '
        'w_lookup_syohin
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(874, 398)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "w_lookup_syohin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "商品選択"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
