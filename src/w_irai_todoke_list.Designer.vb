<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class w_irai_todoke_list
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cb_print As System.Windows.Forms.Button
    Friend WithEvents cb_zoom As System.Windows.Forms.Button
    Friend WithEvents cb_preview As System.Windows.Forms.Button
    Friend WithEvents cb_close As System.Windows.Forms.Button
    Friend WithEvents dw_1 As Sybase.DataWindow.DataWindowControl
    Friend WithEvents cb_top As System.Windows.Forms.Button
    Friend WithEvents cb_front As System.Windows.Forms.Button
    Friend WithEvents cb_next As System.Windows.Forms.Button
    Friend WithEvents cb_last As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents cb_query As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents tx1 As System.Windows.Forms.TextBox
    Friend WithEvents rb_add As System.Windows.Forms.RadioButton
    Friend WithEvents rb_kana As System.Windows.Forms.RadioButton
    Friend WithEvents rb_tel As System.Windows.Forms.RadioButton
    Friend WithEvents rb_name As System.Windows.Forms.RadioButton
    Friend WithEvents rb_all As System.Windows.Forms.RadioButton
    Friend WithEvents cb_add_sibori As System.Windows.Forms.Button

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cb_last = New System.Windows.Forms.Button
        Me.cb_next = New System.Windows.Forms.Button
        Me.cb_front = New System.Windows.Forms.Button
        Me.cb_top = New System.Windows.Forms.Button
        Me.cb_preview = New System.Windows.Forms.Button
        Me.cb_zoom = New System.Windows.Forms.Button
        Me.cb_print = New System.Windows.Forms.Button
        Me.cb_close = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.dw_1 = New Sybase.DataWindow.DataWindowControl
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.cb_add_sibori = New System.Windows.Forms.Button
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.tx1 = New System.Windows.Forms.TextBox
        Me.rb_add = New System.Windows.Forms.RadioButton
        Me.rb_kana = New System.Windows.Forms.RadioButton
        Me.rb_tel = New System.Windows.Forms.RadioButton
        Me.rb_name = New System.Windows.Forms.RadioButton
        Me.rb_all = New System.Windows.Forms.RadioButton
        Me.cb_query = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Lavender
        Me.Panel1.Controls.Add(Me.cb_last)
        Me.Panel1.Controls.Add(Me.cb_next)
        Me.Panel1.Controls.Add(Me.cb_front)
        Me.Panel1.Controls.Add(Me.cb_top)
        Me.Panel1.Controls.Add(Me.cb_preview)
        Me.Panel1.Controls.Add(Me.cb_zoom)
        Me.Panel1.Controls.Add(Me.cb_print)
        Me.Panel1.Controls.Add(Me.cb_close)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(840, 48)
        Me.Panel1.TabIndex = 0
        '
        'cb_last
        '
        Me.cb_last.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_last.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_last.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_last.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_last.Location = New System.Drawing.Point(440, 0)
        Me.cb_last.Name = "cb_last"
        Me.cb_last.Size = New System.Drawing.Size(88, 48)
        Me.cb_last.TabIndex = 8
        Me.cb_last.Text = "最後のページ"
        '
        'cb_next
        '
        Me.cb_next.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_next.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_next.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_next.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_next.Location = New System.Drawing.Point(352, 0)
        Me.cb_next.Name = "cb_next"
        Me.cb_next.Size = New System.Drawing.Size(88, 48)
        Me.cb_next.TabIndex = 7
        Me.cb_next.Text = "次のページ"
        '
        'cb_front
        '
        Me.cb_front.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_front.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_front.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_front.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_front.Location = New System.Drawing.Point(264, 0)
        Me.cb_front.Name = "cb_front"
        Me.cb_front.Size = New System.Drawing.Size(88, 48)
        Me.cb_front.TabIndex = 6
        Me.cb_front.Text = "前のページ"
        '
        'cb_top
        '
        Me.cb_top.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_top.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_top.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_top.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_top.Location = New System.Drawing.Point(176, 0)
        Me.cb_top.Name = "cb_top"
        Me.cb_top.Size = New System.Drawing.Size(88, 48)
        Me.cb_top.TabIndex = 5
        Me.cb_top.Text = "最初のページ"
        '
        'cb_preview
        '
        Me.cb_preview.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.cb_preview.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_preview.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_preview.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_preview.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_preview.Location = New System.Drawing.Point(88, 0)
        Me.cb_preview.Name = "cb_preview"
        Me.cb_preview.Size = New System.Drawing.Size(88, 48)
        Me.cb_preview.TabIndex = 2
        Me.cb_preview.Text = "プレビュー"
        '
        'cb_zoom
        '
        Me.cb_zoom.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.cb_zoom.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_zoom.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_zoom.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_zoom.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_zoom.Location = New System.Drawing.Point(0, 0)
        Me.cb_zoom.Name = "cb_zoom"
        Me.cb_zoom.Size = New System.Drawing.Size(88, 48)
        Me.cb_zoom.TabIndex = 1
        Me.cb_zoom.Text = "倍率変更"
        '
        'cb_print
        '
        Me.cb_print.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.cb_print.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_print.Dock = System.Windows.Forms.DockStyle.Right
        Me.cb_print.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_print.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_print.Location = New System.Drawing.Point(664, 0)
        Me.cb_print.Name = "cb_print"
        Me.cb_print.Size = New System.Drawing.Size(88, 48)
        Me.cb_print.TabIndex = 0
        Me.cb_print.Text = "印刷"
        '
        'cb_close
        '
        Me.cb_close.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.cb_close.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_close.Dock = System.Windows.Forms.DockStyle.Right
        Me.cb_close.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_close.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_close.Location = New System.Drawing.Point(752, 0)
        Me.cb_close.Name = "cb_close"
        Me.cb_close.Size = New System.Drawing.Size(88, 48)
        Me.cb_close.TabIndex = 4
        Me.cb_close.Text = "閉じる"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.dw_1)
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 48)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(840, 422)
        Me.Panel2.TabIndex = 1
        '
        'dw_1
        '
        Me.dw_1.DataWindowObject = ""
        Me.dw_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dw_1.LibraryList = ""
        Me.dw_1.Location = New System.Drawing.Point(0, 88)
        Me.dw_1.Name = "dw_1"
        Me.dw_1.ScrollBars = Sybase.DataWindow.DataWindowScrollBars.Both
        Me.dw_1.Size = New System.Drawing.Size(840, 334)
        Me.dw_1.TabIndex = 0
        Me.dw_1.Text = "発送日"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Lavender
        Me.Panel3.Controls.Add(Me.cb_add_sibori)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Controls.Add(Me.cb_query)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(840, 88)
        Me.Panel3.TabIndex = 0
        '
        'cb_add_sibori
        '
        Me.cb_add_sibori.BackColor = System.Drawing.SystemColors.Control
        Me.cb_add_sibori.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_add_sibori.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_add_sibori.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_add_sibori.Location = New System.Drawing.Point(24, 56)
        Me.cb_add_sibori.Name = "cb_add_sibori"
        Me.cb_add_sibori.Size = New System.Drawing.Size(128, 32)
        Me.cb_add_sibori.TabIndex = 15
        Me.cb_add_sibori.Text = "追加条件絞込"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.tx1)
        Me.Panel4.Controls.Add(Me.rb_add)
        Me.Panel4.Controls.Add(Me.rb_kana)
        Me.Panel4.Controls.Add(Me.rb_tel)
        Me.Panel4.Controls.Add(Me.rb_name)
        Me.Panel4.Controls.Add(Me.rb_all)
        Me.Panel4.Location = New System.Drawing.Point(32, 16)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(704, 32)
        Me.Panel4.TabIndex = 14
        '
        'tx1
        '
        Me.tx1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tx1.Dock = System.Windows.Forms.DockStyle.Left
        Me.tx1.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tx1.Location = New System.Drawing.Point(400, 0)
        Me.tx1.Name = "tx1"
        Me.tx1.Size = New System.Drawing.Size(304, 31)
        Me.tx1.TabIndex = 0
        Me.tx1.Text = ""
        '
        'rb_add
        '
        Me.rb_add.BackColor = System.Drawing.Color.Lavender
        Me.rb_add.Dock = System.Windows.Forms.DockStyle.Left
        Me.rb_add.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb_add.Location = New System.Drawing.Point(320, 0)
        Me.rb_add.Name = "rb_add"
        Me.rb_add.Size = New System.Drawing.Size(80, 32)
        Me.rb_add.TabIndex = 5
        Me.rb_add.Text = "住所"
        '
        'rb_kana
        '
        Me.rb_kana.BackColor = System.Drawing.Color.Lavender
        Me.rb_kana.Dock = System.Windows.Forms.DockStyle.Left
        Me.rb_kana.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb_kana.Location = New System.Drawing.Point(240, 0)
        Me.rb_kana.Name = "rb_kana"
        Me.rb_kana.Size = New System.Drawing.Size(80, 32)
        Me.rb_kana.TabIndex = 4
        Me.rb_kana.Text = "フリガナ"
        '
        'rb_tel
        '
        Me.rb_tel.BackColor = System.Drawing.Color.Lavender
        Me.rb_tel.Dock = System.Windows.Forms.DockStyle.Left
        Me.rb_tel.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb_tel.Location = New System.Drawing.Point(160, 0)
        Me.rb_tel.Name = "rb_tel"
        Me.rb_tel.Size = New System.Drawing.Size(80, 32)
        Me.rb_tel.TabIndex = 3
        Me.rb_tel.Text = "TEL"
        '
        'rb_name
        '
        Me.rb_name.BackColor = System.Drawing.Color.Lavender
        Me.rb_name.Dock = System.Windows.Forms.DockStyle.Left
        Me.rb_name.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb_name.Location = New System.Drawing.Point(80, 0)
        Me.rb_name.Name = "rb_name"
        Me.rb_name.Size = New System.Drawing.Size(80, 32)
        Me.rb_name.TabIndex = 2
        Me.rb_name.Text = "氏名"
        '
        'rb_all
        '
        Me.rb_all.BackColor = System.Drawing.Color.Lavender
        Me.rb_all.Checked = True
        Me.rb_all.Dock = System.Windows.Forms.DockStyle.Left
        Me.rb_all.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb_all.Location = New System.Drawing.Point(0, 0)
        Me.rb_all.Name = "rb_all"
        Me.rb_all.Size = New System.Drawing.Size(80, 32)
        Me.rb_all.TabIndex = 1
        Me.rb_all.TabStop = True
        Me.rb_all.Text = "全件"
        '
        'cb_query
        '
        Me.cb_query.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_query.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_query.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_query.Location = New System.Drawing.Point(736, 16)
        Me.cb_query.Name = "cb_query"
        Me.cb_query.Size = New System.Drawing.Size(99, 32)
        Me.cb_query.TabIndex = 0
        Me.cb_query.Text = "表示"
        Me.cb_query.Visible = False
        '
        'w_irai_todoke_list
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(840, 470)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "w_irai_todoke_list"
        Me.Text = "w_base_preview"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
