Partial Class w_zoom
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cb_ok As System.Windows.Forms.Button
    Friend WithEvents cb_close As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents num_zoom As System.Windows.Forms.NumericUpDown
    '注: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.num_zoom = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.cb_ok = New System.Windows.Forms.Button
        Me.cb_close = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        CType(Me.num_zoom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'num_zoom
        '
        Me.num_zoom.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.num_zoom.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.num_zoom.Location = New System.Drawing.Point(96, 24)
        Me.num_zoom.Maximum = New Decimal(New Integer() {32000, 0, 0, 0})
        Me.num_zoom.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.num_zoom.Name = "num_zoom"
        Me.num_zoom.TabIndex = 0
        Me.num_zoom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.num_zoom.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(24, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 23)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "倍率："
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cb_ok
        '
        Me.cb_ok.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.cb_ok.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_ok.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_ok.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_ok.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_ok.Location = New System.Drawing.Point(0, 0)
        Me.cb_ok.Name = "cb_ok"
        Me.cb_ok.Size = New System.Drawing.Size(104, 48)
        Me.cb_ok.TabIndex = 2
        Me.cb_ok.Text = "OK"
        '
        'cb_close
        '
        Me.cb_close.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.cb_close.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_close.Dock = System.Windows.Forms.DockStyle.Right
        Me.cb_close.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_close.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_close.Location = New System.Drawing.Point(144, 0)
        Me.cb_close.Name = "cb_close"
        Me.cb_close.Size = New System.Drawing.Size(104, 48)
        Me.cb_close.TabIndex = 3
        Me.cb_close.Text = "閉じる"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cb_ok)
        Me.Panel1.Controls.Add(Me.cb_close)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 70)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(248, 48)
        Me.Panel1.TabIndex = 4
        '
        'w_zoom
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.Color.Lavender
        Me.ClientSize = New System.Drawing.Size(248, 118)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.num_zoom)
        Me.Name = "w_zoom"
        Me.Text = "倍率変更"
        CType(Me.num_zoom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
