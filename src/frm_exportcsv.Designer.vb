Partial Class frm_exportcsv
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents dw_1 As Sybase.DataWindow.DataWindowControl
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents cb_search As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents txt_iraival As System.Windows.Forms.TextBox
    Friend WithEvents rb_iraiadd As System.Windows.Forms.RadioButton
    Friend WithEvents rb_iraifuri As System.Windows.Forms.RadioButton
    Friend WithEvents rb_iraitel As System.Windows.Forms.RadioButton
    Friend WithEvents rb_irainame As System.Windows.Forms.RadioButton
    Friend WithEvents rb_iraiall As System.Windows.Forms.RadioButton
    Friend WithEvents rb_todoke As System.Windows.Forms.RadioButton
    Friend WithEvents rb_irai As System.Windows.Forms.RadioButton
    Friend WithEvents sfd As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cb_add_sibori As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cb_add_sibori = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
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
        Me.rb_todoke = New System.Windows.Forms.RadioButton
        Me.rb_irai = New System.Windows.Forms.RadioButton
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Button1 = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.dw_1 = New Sybase.DataWindow.DataWindowControl
        Me.sfd = New System.Windows.Forms.SaveFileDialog
        Me.Panel1.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Lavender
        Me.Panel1.Controls.Add(Me.cb_add_sibori)
        Me.Panel1.Controls.Add(Me.Button3)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.Panel5)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(848, 104)
        Me.Panel1.TabIndex = 0
        '
        'cb_add_sibori
        '
        Me.cb_add_sibori.BackColor = System.Drawing.SystemColors.Control
        Me.cb_add_sibori.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_add_sibori.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_add_sibori.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_add_sibori.Location = New System.Drawing.Point(40, 72)
        Me.cb_add_sibori.Name = "cb_add_sibori"
        Me.cb_add_sibori.Size = New System.Drawing.Size(128, 32)
        Me.cb_add_sibori.TabIndex = 11
        Me.cb_add_sibori.Text = "追加条件絞込"
        '
        'Button3
        '
        Me.Button3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button3.Location = New System.Drawing.Point(456, 72)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(184, 32)
        Me.Button3.TabIndex = 6
        Me.Button3.Text = "データ出力"
        '
        'Button2
        '
        Me.Button2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button2.Location = New System.Drawing.Point(272, 72)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(184, 32)
        Me.Button2.TabIndex = 5
        Me.Button2.Text = "印刷"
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
        Me.Panel5.Location = New System.Drawing.Point(0, 32)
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
        Me.Panel3.Controls.Add(Me.rb_todoke)
        Me.Panel3.Controls.Add(Me.rb_irai)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Controls.Add(Me.Button1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(848, 32)
        Me.Panel3.TabIndex = 3
        '
        'rb_todoke
        '
        Me.rb_todoke.Dock = System.Windows.Forms.DockStyle.Left
        Me.rb_todoke.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb_todoke.Location = New System.Drawing.Point(197, 0)
        Me.rb_todoke.Name = "rb_todoke"
        Me.rb_todoke.Size = New System.Drawing.Size(152, 32)
        Me.rb_todoke.TabIndex = 1
        Me.rb_todoke.Text = "届け先"
        '
        'rb_irai
        '
        Me.rb_irai.Checked = True
        Me.rb_irai.Dock = System.Windows.Forms.DockStyle.Left
        Me.rb_irai.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb_irai.Location = New System.Drawing.Point(40, 0)
        Me.rb_irai.Name = "rb_irai"
        Me.rb_irai.Size = New System.Drawing.Size(157, 32)
        Me.rb_irai.TabIndex = 0
        Me.rb_irai.TabStop = True
        Me.rb_irai.Text = "依頼主"
        '
        'Panel4
        '
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(40, 32)
        Me.Panel4.TabIndex = 2
        '
        'Button1
        '
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.Location = New System.Drawing.Point(736, 0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(112, 32)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "閉じる"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.dw_1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 104)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(848, 382)
        Me.Panel2.TabIndex = 1
        '
        'dw_1
        '
        Me.dw_1.DataWindowObject = ""
        Me.dw_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dw_1.LibraryList = "etc.pbl"
        Me.dw_1.Location = New System.Drawing.Point(0, 0)
        Me.dw_1.Name = "dw_1"
        Me.dw_1.ScrollBars = CType(5, Sybase.DataWindow.DataWindowScrollBars)
        Me.dw_1.Size = New System.Drawing.Size(848, 382)
        Me.dw_1.TabIndex = 0
        Me.dw_1.Text = "DataWindowControl1"
        '
        'sfd
        '
        Me.sfd.DefaultExt = "CSV"
        Me.sfd.Filter = "CSVファイル|*.CSV|すべてのファイル|*.*"
        Me.sfd.Title = "保存ファイル名..."
        '
        'frm_exportcsv
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(848, 486)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frm_exportcsv"
        Me.Text = "依頼主届け先データ出力"
        Me.Panel1.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
