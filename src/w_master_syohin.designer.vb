<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class w_master_syohin
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cb_close As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents dw_2 As Sybase.DataWindow.DataWindowControl
    Friend WithEvents dw_3 As Sybase.DataWindow.DataWindowControl
    Friend WithEvents dw_1 As Sybase.DataWindow.DataWindowControl
    Friend WithEvents cb_hinmei_addrow As System.Windows.Forms.Button
    Friend WithEvents cb_hinmei_update As System.Windows.Forms.Button
    Friend WithEvents cb_hinmei_delrow As System.Windows.Forms.Button
    Friend WithEvents cb_hinsyu_delrow As System.Windows.Forms.Button
    Friend WithEvents cb_hinsyu_update As System.Windows.Forms.Button
    Friend WithEvents cb_hinsyu_addrow As System.Windows.Forms.Button
    Friend WithEvents cb_syohin_delrow As System.Windows.Forms.Button
    Friend WithEvents cb_syohin_update As System.Windows.Forms.Button
    Friend WithEvents cb_syohin_addrow As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cb_close = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.dw_1 = New Sybase.DataWindow.DataWindowControl()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cb_hinmei_delrow = New System.Windows.Forms.Button()
        Me.cb_hinmei_update = New System.Windows.Forms.Button()
        Me.cb_hinmei_addrow = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.dw_2 = New Sybase.DataWindow.DataWindowControl()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cb_hinsyu_delrow = New System.Windows.Forms.Button()
        Me.cb_hinsyu_update = New System.Windows.Forms.Button()
        Me.cb_hinsyu_addrow = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.dw_3 = New Sybase.DataWindow.DataWindowControl()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cb_syohin_delrow = New System.Windows.Forms.Button()
        Me.cb_syohin_update = New System.Windows.Forms.Button()
        Me.cb_syohin_addrow = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Lavender
        Me.Panel1.Controls.Add(Me.cb_close)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(792, 48)
        Me.Panel1.TabIndex = 0
        '
        'cb_close
        '
        Me.cb_close.BackColor = System.Drawing.SystemColors.Control
        Me.cb_close.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_close.Dock = System.Windows.Forms.DockStyle.Right
        Me.cb_close.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_close.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_close.Location = New System.Drawing.Point(672, 0)
        Me.cb_close.Name = "cb_close"
        Me.cb_close.Size = New System.Drawing.Size(120, 48)
        Me.cb_close.TabIndex = 2
        Me.cb_close.Text = "閉じる"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Panel12)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 48)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(792, 32)
        Me.Panel2.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Lavender
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Red
        Me.Label7.Location = New System.Drawing.Point(248, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(544, 32)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "※宅配伝票には商品・等級・形態が印字されます"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel12
        '
        Me.Panel12.BackColor = System.Drawing.Color.Lavender
        Me.Panel12.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel12.Location = New System.Drawing.Point(160, 0)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(88, 32)
        Me.Panel12.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Lavender
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 32)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "【商品マスタ】"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Lavender
        Me.Panel3.Controls.Add(Me.Panel7)
        Me.Panel3.Controls.Add(Me.Panel6)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 80)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(248, 334)
        Me.Panel3.TabIndex = 2
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.Lavender
        Me.Panel7.Controls.Add(Me.dw_1)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.Location = New System.Drawing.Point(0, 96)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(248, 238)
        Me.Panel7.TabIndex = 1
        '
        'dw_1
        '
        Me.dw_1.DataWindowObject = "d_m_hinmei"
        Me.dw_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dw_1.LibraryList = "takuhai_f.pbl"
        Me.dw_1.Location = New System.Drawing.Point(0, 0)
        Me.dw_1.Name = "dw_1"
        Me.dw_1.ScrollBars = Sybase.DataWindow.DataWindowScrollBars.Both
        Me.dw_1.Size = New System.Drawing.Size(248, 238)
        Me.dw_1.TabIndex = 0
        Me.dw_1.Text = "DataWindowControl1"
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.LightCyan
        Me.Panel6.Controls.Add(Me.Label5)
        Me.Panel6.Controls.Add(Me.Label2)
        Me.Panel6.Controls.Add(Me.cb_hinmei_delrow)
        Me.Panel6.Controls.Add(Me.cb_hinmei_update)
        Me.Panel6.Controls.Add(Me.cb_hinmei_addrow)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(248, 96)
        Me.Panel6.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(224, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(24, 24)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "⇒"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(200, 24)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "1．分類を入力します"
        '
        'cb_hinmei_delrow
        '
        Me.cb_hinmei_delrow.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_hinmei_delrow.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_hinmei_delrow.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_hinmei_delrow.Location = New System.Drawing.Point(160, 64)
        Me.cb_hinmei_delrow.Name = "cb_hinmei_delrow"
        Me.cb_hinmei_delrow.Size = New System.Drawing.Size(80, 32)
        Me.cb_hinmei_delrow.TabIndex = 2
        Me.cb_hinmei_delrow.Text = "削除"
        '
        'cb_hinmei_update
        '
        Me.cb_hinmei_update.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_hinmei_update.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_hinmei_update.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_hinmei_update.Location = New System.Drawing.Point(80, 64)
        Me.cb_hinmei_update.Name = "cb_hinmei_update"
        Me.cb_hinmei_update.Size = New System.Drawing.Size(80, 32)
        Me.cb_hinmei_update.TabIndex = 1
        Me.cb_hinmei_update.Text = "登録"
        Me.cb_hinmei_update.Visible = False
        '
        'cb_hinmei_addrow
        '
        Me.cb_hinmei_addrow.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_hinmei_addrow.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_hinmei_addrow.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_hinmei_addrow.Location = New System.Drawing.Point(0, 64)
        Me.cb_hinmei_addrow.Name = "cb_hinmei_addrow"
        Me.cb_hinmei_addrow.Size = New System.Drawing.Size(80, 32)
        Me.cb_hinmei_addrow.TabIndex = 0
        Me.cb_hinmei_addrow.Text = "追加"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Lavender
        Me.Panel5.Controls.Add(Me.Panel9)
        Me.Panel5.Controls.Add(Me.Panel8)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel5.Location = New System.Drawing.Point(248, 80)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(248, 334)
        Me.Panel5.TabIndex = 4
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.dw_2)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel9.Location = New System.Drawing.Point(0, 96)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(248, 238)
        Me.Panel9.TabIndex = 1
        '
        'dw_2
        '
        Me.dw_2.DataWindowObject = "d_m_hinsyu"
        Me.dw_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dw_2.LibraryList = "takuhai_f.pbl"
        Me.dw_2.Location = New System.Drawing.Point(0, 0)
        Me.dw_2.Name = "dw_2"
        Me.dw_2.ScrollBars = Sybase.DataWindow.DataWindowScrollBars.Both
        Me.dw_2.Size = New System.Drawing.Size(248, 238)
        Me.dw_2.TabIndex = 0
        Me.dw_2.Text = "DataWindowControl2"
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.Label6)
        Me.Panel8.Controls.Add(Me.Label3)
        Me.Panel8.Controls.Add(Me.cb_hinsyu_delrow)
        Me.Panel8.Controls.Add(Me.cb_hinsyu_update)
        Me.Panel8.Controls.Add(Me.cb_hinsyu_addrow)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Location = New System.Drawing.Point(0, 0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(248, 96)
        Me.Panel8.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(224, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(24, 24)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "⇒"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(196, 40)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "2．選択された分類の商品を入力します"
        '
        'cb_hinsyu_delrow
        '
        Me.cb_hinsyu_delrow.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_hinsyu_delrow.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_hinsyu_delrow.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_hinsyu_delrow.Location = New System.Drawing.Point(164, 64)
        Me.cb_hinsyu_delrow.Name = "cb_hinsyu_delrow"
        Me.cb_hinsyu_delrow.Size = New System.Drawing.Size(80, 32)
        Me.cb_hinsyu_delrow.TabIndex = 5
        Me.cb_hinsyu_delrow.Text = "削除"
        '
        'cb_hinsyu_update
        '
        Me.cb_hinsyu_update.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_hinsyu_update.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_hinsyu_update.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_hinsyu_update.Location = New System.Drawing.Point(84, 64)
        Me.cb_hinsyu_update.Name = "cb_hinsyu_update"
        Me.cb_hinsyu_update.Size = New System.Drawing.Size(80, 32)
        Me.cb_hinsyu_update.TabIndex = 4
        Me.cb_hinsyu_update.Text = "登録"
        Me.cb_hinsyu_update.Visible = False
        '
        'cb_hinsyu_addrow
        '
        Me.cb_hinsyu_addrow.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_hinsyu_addrow.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_hinsyu_addrow.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_hinsyu_addrow.Location = New System.Drawing.Point(4, 64)
        Me.cb_hinsyu_addrow.Name = "cb_hinsyu_addrow"
        Me.cb_hinsyu_addrow.Size = New System.Drawing.Size(80, 32)
        Me.cb_hinsyu_addrow.TabIndex = 3
        Me.cb_hinsyu_addrow.Text = "追加"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Lavender
        Me.Panel4.Controls.Add(Me.Panel11)
        Me.Panel4.Controls.Add(Me.Panel10)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(496, 80)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(296, 334)
        Me.Panel4.TabIndex = 5
        '
        'Panel11
        '
        Me.Panel11.Controls.Add(Me.dw_3)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel11.Location = New System.Drawing.Point(0, 96)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(296, 238)
        Me.Panel11.TabIndex = 1
        '
        'dw_3
        '
        Me.dw_3.DataWindowObject = "d_m_syohin"
        Me.dw_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dw_3.LibraryList = "takuhai_f.pbl"
        Me.dw_3.Location = New System.Drawing.Point(0, 0)
        Me.dw_3.Name = "dw_3"
        Me.dw_3.ScrollBars = Sybase.DataWindow.DataWindowScrollBars.Both
        Me.dw_3.Size = New System.Drawing.Size(296, 238)
        Me.dw_3.TabIndex = 0
        Me.dw_3.Text = "DataWindowControl2"
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.Label4)
        Me.Panel10.Controls.Add(Me.cb_syohin_delrow)
        Me.Panel10.Controls.Add(Me.cb_syohin_update)
        Me.Panel10.Controls.Add(Me.cb_syohin_addrow)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel10.Location = New System.Drawing.Point(0, 0)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(296, 96)
        Me.Panel10.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(268, 24)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "3.選択された商品の詳細を入力します"
        '
        'cb_syohin_delrow
        '
        Me.cb_syohin_delrow.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_syohin_delrow.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_syohin_delrow.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_syohin_delrow.Location = New System.Drawing.Point(164, 64)
        Me.cb_syohin_delrow.Name = "cb_syohin_delrow"
        Me.cb_syohin_delrow.Size = New System.Drawing.Size(80, 32)
        Me.cb_syohin_delrow.TabIndex = 8
        Me.cb_syohin_delrow.Text = "削除"
        '
        'cb_syohin_update
        '
        Me.cb_syohin_update.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_syohin_update.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_syohin_update.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_syohin_update.Location = New System.Drawing.Point(84, 64)
        Me.cb_syohin_update.Name = "cb_syohin_update"
        Me.cb_syohin_update.Size = New System.Drawing.Size(80, 32)
        Me.cb_syohin_update.TabIndex = 7
        Me.cb_syohin_update.Text = "登録"
        Me.cb_syohin_update.Visible = False
        '
        'cb_syohin_addrow
        '
        Me.cb_syohin_addrow.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_syohin_addrow.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_syohin_addrow.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_syohin_addrow.Location = New System.Drawing.Point(4, 64)
        Me.cb_syohin_addrow.Name = "cb_syohin_addrow"
        Me.cb_syohin_addrow.Size = New System.Drawing.Size(80, 32)
        Me.cb_syohin_addrow.TabIndex = 6
        Me.cb_syohin_addrow.Text = "追加"
        '
        'w_master_syohin
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(792, 414)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.KeyPreview = True
        Me.Name = "w_master_syohin"
        Me.Text = "商品マスタ"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
