<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class w_select_2syohin
    Inherits System.Windows.Forms.Form

    'Form は dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Friend WithEvents cb_ok As System.Windows.Forms.Button
    Friend WithEvents cb_cancel As System.Windows.Forms.Button
    Friend WithEvents cb_syohin As System.Windows.Forms.Button
    Friend WithEvents cb_clear As System.Windows.Forms.Button
    Friend WithEvents dw_1 As Sybase.DataWindow.DataWindowControl
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cb_ok = New System.Windows.Forms.Button
        Me.cb_cancel = New System.Windows.Forms.Button
        Me.cb_syohin = New System.Windows.Forms.Button
        Me.cb_clear = New System.Windows.Forms.Button
        Me.dw_1 = New Sybase.DataWindow.DataWindowControl
        Me.SuspendLayout()
        '
        'cb_ok
        '
        Me.cb_ok.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_ok.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_ok.Location = New System.Drawing.Point(56, 232)
        Me.cb_ok.Name = "cb_ok"
        Me.cb_ok.Size = New System.Drawing.Size(88, 40)
        Me.cb_ok.TabIndex = 0
        Me.cb_ok.Text = "決定"
        '
        'cb_cancel
        '
        Me.cb_cancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_cancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_cancel.Location = New System.Drawing.Point(216, 232)
        Me.cb_cancel.Name = "cb_cancel"
        Me.cb_cancel.Size = New System.Drawing.Size(88, 40)
        Me.cb_cancel.TabIndex = 1
        Me.cb_cancel.Text = "ｷｬﾝｾﾙ"
        '
        'cb_syohin
        '
        Me.cb_syohin.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_syohin.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_syohin.Location = New System.Drawing.Point(8, 8)
        Me.cb_syohin.Name = "cb_syohin"
        Me.cb_syohin.Size = New System.Drawing.Size(80, 32)
        Me.cb_syohin.TabIndex = 2
        Me.cb_syohin.Text = "商品選択"
        '
        'cb_clear
        '
        Me.cb_clear.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_clear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_clear.Location = New System.Drawing.Point(272, 8)
        Me.cb_clear.Name = "cb_clear"
        Me.cb_clear.Size = New System.Drawing.Size(80, 32)
        Me.cb_clear.TabIndex = 3
        Me.cb_clear.Text = "クリア"
        '
        'dw_1
        '
        Me.dw_1.BorderStyle = Sybase.DataWindow.DataWindowBorderStyle.None
        Me.dw_1.DataWindowObject = "d_select_2syohin"
        Me.dw_1.LibraryList = "main.pbl"
        Me.dw_1.Location = New System.Drawing.Point(-8, 48)
        Me.dw_1.Name = "dw_1"
        Me.dw_1.Size = New System.Drawing.Size(368, 168)
        Me.dw_1.TabIndex = 4
        Me.dw_1.Text = "DataWindowControl1"
        '
        'w_select_2syohin
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 16)
        Me.BackColor = System.Drawing.Color.Lavender
        Me.ClientSize = New System.Drawing.Size(362, 288)
        Me.ControlBox = False
        Me.Controls.Add(Me.dw_1)
        Me.Controls.Add(Me.cb_clear)
        Me.Controls.Add(Me.cb_syohin)
        Me.Controls.Add(Me.cb_cancel)
        Me.Controls.Add(Me.cb_ok)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "w_select_2syohin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "2商品選択"
        Me.ResumeLayout(False)

    End Sub

End Class
