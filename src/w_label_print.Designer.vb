<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class w_label_print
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents dw_1 As Sybase.DataWindow.DataWindowControl
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents rb_iraiall As System.Windows.Forms.RadioButton
    Friend WithEvents rb_irainame As System.Windows.Forms.RadioButton
    Friend WithEvents rb_iraitel As System.Windows.Forms.RadioButton
    Friend WithEvents rb_iraifuri As System.Windows.Forms.RadioButton
    Friend WithEvents rb_iraiadd As System.Windows.Forms.RadioButton
    Friend WithEvents txt_iraival As System.Windows.Forms.TextBox
    Friend WithEvents cb_search As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents rb_todoke As System.Windows.Forms.RadioButton
    Friend WithEvents rb_irai As System.Windows.Forms.RadioButton
    Friend WithEvents cb_close As System.Windows.Forms.Button
    Friend WithEvents cb_print_chk As System.Windows.Forms.Button
    Friend WithEvents dw_2 As Sybase.DataWindow.DataWindowControl
    Friend WithEvents cb_print As System.Windows.Forms.Button
    Friend WithEvents cb_add_sibori As System.Windows.Forms.Button
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cb_add_sibori = New System.Windows.Forms.Button
        Me.dw_2 = New Sybase.DataWindow.DataWindowControl
        Me.cb_print = New System.Windows.Forms.Button
        Me.cb_print_chk = New System.Windows.Forms.Button
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.cb_search = New System.Windows.Forms.Button
        Me.txt_iraival = New System.Windows.Forms.TextBox
        Me.rb_iraiadd = New System.Windows.Forms.RadioButton
        Me.rb_iraifuri = New System.Windows.Forms.RadioButton
        Me.rb_iraitel = New System.Windows.Forms.RadioButton
        Me.rb_irainame = New System.Windows.Forms.RadioButton
        Me.rb_iraiall = New System.Windows.Forms.RadioButton
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.rb_todoke = New System.Windows.Forms.RadioButton
        Me.rb_irai = New System.Windows.Forms.RadioButton
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.cb_close = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.dw_1 = New Sybase.DataWindow.DataWindowControl
        Me.Panel1.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Lavender
        Me.Panel1.Controls.Add(Me.cb_add_sibori)
        Me.Panel1.Controls.Add(Me.dw_2)
        Me.Panel1.Controls.Add(Me.cb_print)
        Me.Panel1.Controls.Add(Me.cb_print_chk)
        Me.Panel1.Controls.Add(Me.Panel5)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(848, 112)
        Me.Panel1.TabIndex = 0
        '
        'cb_add_sibori
        '
        Me.cb_add_sibori.BackColor = System.Drawing.SystemColors.Control
        Me.cb_add_sibori.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_add_sibori.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_add_sibori.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_add_sibori.Location = New System.Drawing.Point(88, 80)
        Me.cb_add_sibori.Name = "cb_add_sibori"
        Me.cb_add_sibori.Size = New System.Drawing.Size(128, 32)
        Me.cb_add_sibori.TabIndex = 10
        Me.cb_add_sibori.Text = "追加条件絞込"
        '
        'dw_2
        '
        Me.dw_2.BorderStyle = Sybase.DataWindow.DataWindowBorderStyle.None
        Me.dw_2.DataWindowObject = "d_label_dentype"
        Me.dw_2.LibraryList = "list.pbl;takuhai_f.pbl"
        Me.dw_2.Location = New System.Drawing.Point(256, 80)
        Me.dw_2.Name = "dw_2"
        Me.dw_2.Size = New System.Drawing.Size(424, 32)
        Me.dw_2.TabIndex = 9
        Me.dw_2.Text = "DataWindowControl1"
        '
        'cb_print
        '
        Me.cb_print.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_print.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_print.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_print.Location = New System.Drawing.Point(680, 80)
        Me.cb_print.Name = "cb_print"
        Me.cb_print.Size = New System.Drawing.Size(160, 32)
        Me.cb_print.TabIndex = 6
        Me.cb_print.Text = "印刷"
        '
        'cb_print_chk
        '
        Me.cb_print_chk.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_print_chk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_print_chk.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_print_chk.Location = New System.Drawing.Point(0, 80)
        Me.cb_print_chk.Name = "cb_print_chk"
        Me.cb_print_chk.Size = New System.Drawing.Size(56, 32)
        Me.cb_print_chk.TabIndex = 5
        Me.cb_print_chk.Text = "すべてON"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Lavender
        Me.Panel5.Controls.Add(Me.cb_search)
        Me.Panel5.Controls.Add(Me.txt_iraival)
        Me.Panel5.Controls.Add(Me.rb_iraiadd)
        Me.Panel5.Controls.Add(Me.rb_iraifuri)
        Me.Panel5.Controls.Add(Me.rb_iraitel)
        Me.Panel5.Controls.Add(Me.rb_irainame)
        Me.Panel5.Controls.Add(Me.rb_iraiall)
        Me.Panel5.Controls.Add(Me.Panel6)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 40)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(848, 32)
        Me.Panel5.TabIndex = 4
        '
        'cb_search
        '
        Me.cb_search.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_search.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_search.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_search.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_search.Location = New System.Drawing.Point(741, 0)
        Me.cb_search.Name = "cb_search"
        Me.cb_search.Size = New System.Drawing.Size(99, 32)
        Me.cb_search.TabIndex = 6
        Me.cb_search.Text = "表示"
        Me.cb_search.Visible = False
        '
        'txt_iraival
        '
        Me.txt_iraival.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_iraival.Dock = System.Windows.Forms.DockStyle.Left
        Me.txt_iraival.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt_iraival.Location = New System.Drawing.Point(437, 0)
        Me.txt_iraival.Name = "txt_iraival"
        Me.txt_iraival.Size = New System.Drawing.Size(304, 31)
        Me.txt_iraival.TabIndex = 5
        Me.txt_iraival.Text = ""
        '
        'rb_iraiadd
        '
        Me.rb_iraiadd.Dock = System.Windows.Forms.DockStyle.Left
        Me.rb_iraiadd.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb_iraiadd.Location = New System.Drawing.Point(357, 0)
        Me.rb_iraiadd.Name = "rb_iraiadd"
        Me.rb_iraiadd.Size = New System.Drawing.Size(80, 32)
        Me.rb_iraiadd.TabIndex = 4
        Me.rb_iraiadd.Text = "住所"
        '
        'rb_iraifuri
        '
        Me.rb_iraifuri.Dock = System.Windows.Forms.DockStyle.Left
        Me.rb_iraifuri.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb_iraifuri.Location = New System.Drawing.Point(277, 0)
        Me.rb_iraifuri.Name = "rb_iraifuri"
        Me.rb_iraifuri.Size = New System.Drawing.Size(80, 32)
        Me.rb_iraifuri.TabIndex = 3
        Me.rb_iraifuri.Text = "フリガナ"
        '
        'rb_iraitel
        '
        Me.rb_iraitel.Dock = System.Windows.Forms.DockStyle.Left
        Me.rb_iraitel.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb_iraitel.Location = New System.Drawing.Point(197, 0)
        Me.rb_iraitel.Name = "rb_iraitel"
        Me.rb_iraitel.Size = New System.Drawing.Size(80, 32)
        Me.rb_iraitel.TabIndex = 2
        Me.rb_iraitel.Text = "TEL"
        '
        'rb_irainame
        '
        Me.rb_irainame.Dock = System.Windows.Forms.DockStyle.Left
        Me.rb_irainame.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb_irainame.Location = New System.Drawing.Point(117, 0)
        Me.rb_irainame.Name = "rb_irainame"
        Me.rb_irainame.Size = New System.Drawing.Size(80, 32)
        Me.rb_irainame.TabIndex = 1
        Me.rb_irainame.Text = "氏名"
        '
        'rb_iraiall
        '
        Me.rb_iraiall.Checked = True
        Me.rb_iraiall.Dock = System.Windows.Forms.DockStyle.Left
        Me.rb_iraiall.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb_iraiall.Location = New System.Drawing.Point(40, 0)
        Me.rb_iraiall.Name = "rb_iraiall"
        Me.rb_iraiall.Size = New System.Drawing.Size(77, 32)
        Me.rb_iraiall.TabIndex = 0
        Me.rb_iraiall.TabStop = True
        Me.rb_iraiall.Text = "全件"
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.Lavender
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(40, 32)
        Me.Panel6.TabIndex = 7
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Lavender
        Me.Panel3.Controls.Add(Me.Panel7)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Controls.Add(Me.cb_close)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(848, 40)
        Me.Panel3.TabIndex = 3
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.rb_todoke)
        Me.Panel7.Controls.Add(Me.rb_irai)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel7.Location = New System.Drawing.Point(40, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(328, 40)
        Me.Panel7.TabIndex = 11
        '
        'rb_todoke
        '
        Me.rb_todoke.Dock = System.Windows.Forms.DockStyle.Left
        Me.rb_todoke.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb_todoke.Location = New System.Drawing.Point(157, 0)
        Me.rb_todoke.Name = "rb_todoke"
        Me.rb_todoke.Size = New System.Drawing.Size(152, 40)
        Me.rb_todoke.TabIndex = 3
        Me.rb_todoke.Text = "届け先"
        '
        'rb_irai
        '
        Me.rb_irai.Checked = True
        Me.rb_irai.Dock = System.Windows.Forms.DockStyle.Left
        Me.rb_irai.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb_irai.Location = New System.Drawing.Point(0, 0)
        Me.rb_irai.Name = "rb_irai"
        Me.rb_irai.Size = New System.Drawing.Size(157, 40)
        Me.rb_irai.TabIndex = 2
        Me.rb_irai.TabStop = True
        Me.rb_irai.Text = "依頼主"
        '
        'Panel4
        '
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(40, 40)
        Me.Panel4.TabIndex = 10
        '
        'cb_close
        '
        Me.cb_close.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_close.Dock = System.Windows.Forms.DockStyle.Right
        Me.cb_close.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_close.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_close.Location = New System.Drawing.Point(728, 0)
        Me.cb_close.Name = "cb_close"
        Me.cb_close.Size = New System.Drawing.Size(120, 40)
        Me.cb_close.TabIndex = 7
        Me.cb_close.Text = "閉じる"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.dw_1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 112)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(848, 374)
        Me.Panel2.TabIndex = 1
        '
        'dw_1
        '
        Me.dw_1.DataWindowObject = ""
        Me.dw_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dw_1.LibraryList = "list.pbl"
        Me.dw_1.Location = New System.Drawing.Point(0, 0)
        Me.dw_1.Name = "dw_1"
        Me.dw_1.ScrollBars = Sybase.DataWindow.DataWindowScrollBars.Both
        Me.dw_1.Size = New System.Drawing.Size(848, 374)
        Me.dw_1.TabIndex = 0
        Me.dw_1.Text = "DataWindowControl1"
        '
        'w_label_print
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(848, 486)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "w_label_print"
        Me.Text = "はがき・ラベル印刷"
        Me.Panel1.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
