Partial Class w_master_irainusi
    Inherits System.Windows.Forms.Form
#Region " Windows フォーム デザイナ で生成されたコード "

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Public WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents Panel2 As System.Windows.Forms.Panel
    Public WithEvents cb_update As System.Windows.Forms.Button
    Public WithEvents cb_close As System.Windows.Forms.Button
    Protected Friend WithEvents dw_1 As Sybase.DataWindow.DataWindowControl
    Friend WithEvents cb_yubin As System.Windows.Forms.Button
    Friend WithEvents cb_gyakuhiki As System.Windows.Forms.Button
    Friend WithEvents cb_tel As System.Windows.Forms.Button
    Friend WithEvents dw_2 As Sybase.DataWindow.DataWindowControl

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ' メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    ' Windows フォーム デザイナを使用して変更できます。  
    ' コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cb_tel = New System.Windows.Forms.Button
        Me.cb_gyakuhiki = New System.Windows.Forms.Button
        Me.cb_yubin = New System.Windows.Forms.Button
        Me.cb_close = New System.Windows.Forms.Button
        Me.cb_update = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.dw_2 = New Sybase.DataWindow.DataWindowControl
        Me.dw_1 = New Sybase.DataWindow.DataWindowControl
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.cb_tel)
        Me.Panel1.Controls.Add(Me.cb_gyakuhiki)
        Me.Panel1.Controls.Add(Me.cb_yubin)
        Me.Panel1.Controls.Add(Me.cb_update)
        Me.Panel1.Controls.Add(Me.cb_close)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1008, 48)
        Me.Panel1.TabIndex = 0
        '
        'cb_tel
        '
        Me.cb_tel.BackColor = System.Drawing.SystemColors.Control
        Me.cb_tel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_tel.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_tel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_tel.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_tel.Location = New System.Drawing.Point(240, 0)
        Me.cb_tel.Name = "cb_tel"
        Me.cb_tel.Size = New System.Drawing.Size(120, 48)
        Me.cb_tel.TabIndex = 7
        Me.cb_tel.Text = "TEL検索"
        '
        'cb_gyakuhiki
        '
        Me.cb_gyakuhiki.BackColor = System.Drawing.SystemColors.Control
        Me.cb_gyakuhiki.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_gyakuhiki.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_gyakuhiki.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_gyakuhiki.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_gyakuhiki.Location = New System.Drawing.Point(120, 0)
        Me.cb_gyakuhiki.Name = "cb_gyakuhiki"
        Me.cb_gyakuhiki.Size = New System.Drawing.Size(120, 48)
        Me.cb_gyakuhiki.TabIndex = 6
        Me.cb_gyakuhiki.Text = "逆引検索"
        '
        'cb_yubin
        '
        Me.cb_yubin.BackColor = System.Drawing.SystemColors.Control
        Me.cb_yubin.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_yubin.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_yubin.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_yubin.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_yubin.Location = New System.Drawing.Point(0, 0)
        Me.cb_yubin.Name = "cb_yubin"
        Me.cb_yubin.Size = New System.Drawing.Size(120, 48)
        Me.cb_yubin.TabIndex = 5
        Me.cb_yubin.Text = "〒検索"
        '
        'cb_close
        '
        Me.cb_close.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.cb_close.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_close.Dock = System.Windows.Forms.DockStyle.Right
        Me.cb_close.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_close.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_close.Location = New System.Drawing.Point(888, 0)
        Me.cb_close.Name = "cb_close"
        Me.cb_close.Size = New System.Drawing.Size(120, 48)
        Me.cb_close.TabIndex = 4
        Me.cb_close.Text = "閉じる"
        '
        'cb_update
        '
        Me.cb_update.BackColor = System.Drawing.SystemColors.Control
        Me.cb_update.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_update.Dock = System.Windows.Forms.DockStyle.Right
        Me.cb_update.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_update.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_update.Location = New System.Drawing.Point(768, 0)
        Me.cb_update.Name = "cb_update"
        Me.cb_update.Size = New System.Drawing.Size(120, 48)
        Me.cb_update.TabIndex = 2
        Me.cb_update.Text = "登録"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.dw_2)
        Me.Panel2.Controls.Add(Me.dw_1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 48)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1008, 478)
        Me.Panel2.TabIndex = 1
        '
        'dw_2
        '
        Me.dw_2.DataWindowObject = "d_lookup_zip"
        Me.dw_2.LibraryList = "takuhai_f.pbl"
        Me.dw_2.Location = New System.Drawing.Point(528, 40)
        Me.dw_2.Name = "dw_2"
        Me.dw_2.ScrollBars = Sybase.DataWindow.DataWindowScrollBars.Vertical
        Me.dw_2.Size = New System.Drawing.Size(464, 384)
        Me.dw_2.TabIndex = 1
        Me.dw_2.Text = "郵便・逆引き検索一覧"
        Me.dw_2.TitleBar = True
        '
        'dw_1
        '
        Me.dw_1.DataWindowObject = "d_m_irainusi"
        Me.dw_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dw_1.LibraryList = "takuhai_f.pbl"
        Me.dw_1.Location = New System.Drawing.Point(0, 0)
        Me.dw_1.Name = "dw_1"
        Me.dw_1.Size = New System.Drawing.Size(1008, 478)
        Me.dw_1.TabIndex = 0
        Me.dw_1.Text = "DataWindowControl1"
        '
        'w_master_irainusi
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(1008, 526)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.KeyPreview = True
        Me.Name = "w_master_irainusi"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "依頼主マスタ"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
