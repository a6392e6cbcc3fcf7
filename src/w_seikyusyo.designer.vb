Partial Public Class w_seikyusyo
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cb_last = New System.Windows.Forms.Button
        Me.cb_next = New System.Windows.Forms.Button
        Me.cb_front = New System.Windows.Forms.Button
        Me.cb_top = New System.Windows.Forms.Button
        Me.cb_close = New System.Windows.Forms.Button
        Me.cb_zoom = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.dw_1 = New Sybase.DataWindow.DataWindowControl
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.cb_biko = New System.Windows.Forms.Button
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Panel10 = New System.Windows.Forms.Panel
        Me.keisyo_rb2 = New System.Windows.Forms.RadioButton
        Me.keisyo_rb1 = New System.Windows.Forms.RadioButton
        Me.Label6 = New System.Windows.Forms.Label
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.hiduke_rb2 = New System.Windows.Forms.RadioButton
        Me.hiduke_rb1 = New System.Windows.Forms.RadioButton
        Me.Label5 = New System.Windows.Forms.Label
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.print_rb2 = New System.Windows.Forms.RadioButton
        Me.print_rb1 = New System.Windows.Forms.RadioButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.kikan_rb2 = New System.Windows.Forms.RadioButton
        Me.kikan_rb1 = New System.Windows.Forms.RadioButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.cb_print = New System.Windows.Forms.Button
        Me.cb_yubin = New System.Windows.Forms.Button
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.hasou_dte = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.hasou_dts = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.cb_query = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Lavender
        Me.Panel1.Controls.Add(Me.cb_last)
        Me.Panel1.Controls.Add(Me.cb_next)
        Me.Panel1.Controls.Add(Me.cb_front)
        Me.Panel1.Controls.Add(Me.cb_top)
        Me.Panel1.Controls.Add(Me.cb_close)
        Me.Panel1.Controls.Add(Me.cb_zoom)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(840, 40)
        Me.Panel1.TabIndex = 0
        '
        'cb_last
        '
        Me.cb_last.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_last.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_last.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_last.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_last.Location = New System.Drawing.Point(352, 0)
        Me.cb_last.Name = "cb_last"
        Me.cb_last.Size = New System.Drawing.Size(88, 40)
        Me.cb_last.TabIndex = 8
        Me.cb_last.Text = "最後のページ"
        '
        'cb_next
        '
        Me.cb_next.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_next.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_next.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_next.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_next.Location = New System.Drawing.Point(264, 0)
        Me.cb_next.Name = "cb_next"
        Me.cb_next.Size = New System.Drawing.Size(88, 40)
        Me.cb_next.TabIndex = 7
        Me.cb_next.Text = "次のページ"
        '
        'cb_front
        '
        Me.cb_front.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_front.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_front.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_front.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_front.Location = New System.Drawing.Point(176, 0)
        Me.cb_front.Name = "cb_front"
        Me.cb_front.Size = New System.Drawing.Size(88, 40)
        Me.cb_front.TabIndex = 6
        Me.cb_front.Text = "前のページ"
        '
        'cb_top
        '
        Me.cb_top.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_top.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_top.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_top.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_top.Location = New System.Drawing.Point(88, 0)
        Me.cb_top.Name = "cb_top"
        Me.cb_top.Size = New System.Drawing.Size(88, 40)
        Me.cb_top.TabIndex = 5
        Me.cb_top.Text = "最初のページ"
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
        Me.cb_close.Size = New System.Drawing.Size(88, 40)
        Me.cb_close.TabIndex = 4
        Me.cb_close.Text = "閉じる"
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
        Me.cb_zoom.Size = New System.Drawing.Size(88, 40)
        Me.cb_zoom.TabIndex = 1
        Me.cb_zoom.Text = "倍率変更"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.dw_1)
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 40)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(840, 430)
        Me.Panel2.TabIndex = 1
        '
        'dw_1
        '
        Me.dw_1.DataWindowObject = ""
        Me.dw_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dw_1.LibraryList = ""
        Me.dw_1.Location = New System.Drawing.Point(0, 136)
        Me.dw_1.Name = "dw_1"
        Me.dw_1.ScrollBars = CType(5, Sybase.DataWindow.DataWindowScrollBars)
        Me.dw_1.Size = New System.Drawing.Size(840, 294)
        Me.dw_1.TabIndex = 0
        Me.dw_1.Text = "DataWindowControl1"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Lavender
        Me.Panel3.Controls.Add(Me.Panel6)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(840, 136)
        Me.Panel3.TabIndex = 2
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.cb_biko)
        Me.Panel6.Controls.Add(Me.CheckBox1)
        Me.Panel6.Controls.Add(Me.GroupBox1)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(0, 56)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(840, 88)
        Me.Panel6.TabIndex = 5
        '
        'cb_biko
        '
        Me.cb_biko.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_biko.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_biko.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_biko.Location = New System.Drawing.Point(648, 40)
        Me.cb_biko.Name = "cb_biko"
        Me.cb_biko.Size = New System.Drawing.Size(152, 32)
        Me.cb_biko.TabIndex = 2
        Me.cb_biko.Text = "備考欄入力"
        '
        'CheckBox1
        '
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBox1.Location = New System.Drawing.Point(648, 8)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(160, 24)
        Me.CheckBox1.TabIndex = 1
        Me.CheckBox1.Text = "請求書（控）の印刷"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Panel10)
        Me.GroupBox1.Controls.Add(Me.Panel9)
        Me.GroupBox1.Controls.Add(Me.Panel8)
        Me.GroupBox1.Controls.Add(Me.Panel7)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(480, 72)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "表示設定"
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.keisyo_rb2)
        Me.Panel10.Controls.Add(Me.keisyo_rb1)
        Me.Panel10.Controls.Add(Me.Label6)
        Me.Panel10.Location = New System.Drawing.Point(248, 40)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(192, 24)
        Me.Panel10.TabIndex = 3
        '
        'keisyo_rb2
        '
        Me.keisyo_rb2.Appearance = System.Windows.Forms.Appearance.Button
        Me.keisyo_rb2.BackColor = System.Drawing.SystemColors.Control
        Me.keisyo_rb2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.keisyo_rb2.Dock = System.Windows.Forms.DockStyle.Left
        Me.keisyo_rb2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.keisyo_rb2.Location = New System.Drawing.Point(136, 0)
        Me.keisyo_rb2.Name = "keisyo_rb2"
        Me.keisyo_rb2.Size = New System.Drawing.Size(48, 24)
        Me.keisyo_rb2.TabIndex = 2
        Me.keisyo_rb2.Text = "なし"
        Me.keisyo_rb2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'keisyo_rb1
        '
        Me.keisyo_rb1.Appearance = System.Windows.Forms.Appearance.Button
        Me.keisyo_rb1.BackColor = System.Drawing.SystemColors.Control
        Me.keisyo_rb1.Checked = True
        Me.keisyo_rb1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.keisyo_rb1.Dock = System.Windows.Forms.DockStyle.Left
        Me.keisyo_rb1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.keisyo_rb1.Location = New System.Drawing.Point(88, 0)
        Me.keisyo_rb1.Name = "keisyo_rb1"
        Me.keisyo_rb1.Size = New System.Drawing.Size(48, 24)
        Me.keisyo_rb1.TabIndex = 1
        Me.keisyo_rb1.TabStop = True
        Me.keisyo_rb1.Text = "あり"
        Me.keisyo_rb1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 24)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "届け先敬称"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.hiduke_rb2)
        Me.Panel9.Controls.Add(Me.hiduke_rb1)
        Me.Panel9.Controls.Add(Me.Label5)
        Me.Panel9.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Panel9.Location = New System.Drawing.Point(8, 40)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(200, 24)
        Me.Panel9.TabIndex = 2
        '
        'hiduke_rb2
        '
        Me.hiduke_rb2.Appearance = System.Windows.Forms.Appearance.Button
        Me.hiduke_rb2.BackColor = System.Drawing.SystemColors.Control
        Me.hiduke_rb2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.hiduke_rb2.Dock = System.Windows.Forms.DockStyle.Left
        Me.hiduke_rb2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.hiduke_rb2.Location = New System.Drawing.Point(136, 0)
        Me.hiduke_rb2.Name = "hiduke_rb2"
        Me.hiduke_rb2.Size = New System.Drawing.Size(56, 24)
        Me.hiduke_rb2.TabIndex = 2
        Me.hiduke_rb2.Text = "なし"
        Me.hiduke_rb2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'hiduke_rb1
        '
        Me.hiduke_rb1.Appearance = System.Windows.Forms.Appearance.Button
        Me.hiduke_rb1.BackColor = System.Drawing.SystemColors.Control
        Me.hiduke_rb1.Checked = True
        Me.hiduke_rb1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.hiduke_rb1.Dock = System.Windows.Forms.DockStyle.Left
        Me.hiduke_rb1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.hiduke_rb1.Location = New System.Drawing.Point(80, 0)
        Me.hiduke_rb1.Name = "hiduke_rb1"
        Me.hiduke_rb1.Size = New System.Drawing.Size(56, 24)
        Me.hiduke_rb1.TabIndex = 1
        Me.hiduke_rb1.TabStop = True
        Me.hiduke_rb1.Text = "あり"
        Me.hiduke_rb1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 24)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "年月日"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.print_rb2)
        Me.Panel8.Controls.Add(Me.print_rb1)
        Me.Panel8.Controls.Add(Me.Label4)
        Me.Panel8.Location = New System.Drawing.Point(248, 16)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(192, 24)
        Me.Panel8.TabIndex = 1
        '
        'print_rb2
        '
        Me.print_rb2.Appearance = System.Windows.Forms.Appearance.Button
        Me.print_rb2.BackColor = System.Drawing.SystemColors.Control
        Me.print_rb2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.print_rb2.Dock = System.Windows.Forms.DockStyle.Left
        Me.print_rb2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.print_rb2.Location = New System.Drawing.Point(136, 0)
        Me.print_rb2.Name = "print_rb2"
        Me.print_rb2.Size = New System.Drawing.Size(48, 24)
        Me.print_rb2.TabIndex = 2
        Me.print_rb2.Text = "なし"
        Me.print_rb2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'print_rb1
        '
        Me.print_rb1.Appearance = System.Windows.Forms.Appearance.Button
        Me.print_rb1.BackColor = System.Drawing.SystemColors.Control
        Me.print_rb1.Checked = True
        Me.print_rb1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.print_rb1.Dock = System.Windows.Forms.DockStyle.Left
        Me.print_rb1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.print_rb1.Location = New System.Drawing.Point(88, 0)
        Me.print_rb1.Name = "print_rb1"
        Me.print_rb1.Size = New System.Drawing.Size(48, 24)
        Me.print_rb1.TabIndex = 1
        Me.print_rb1.TabStop = True
        Me.print_rb1.Text = "あり"
        Me.print_rb1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 24)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "印刷日"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.kikan_rb2)
        Me.Panel7.Controls.Add(Me.kikan_rb1)
        Me.Panel7.Controls.Add(Me.Label3)
        Me.Panel7.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Panel7.Location = New System.Drawing.Point(8, 16)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(200, 24)
        Me.Panel7.TabIndex = 0
        '
        'kikan_rb2
        '
        Me.kikan_rb2.Appearance = System.Windows.Forms.Appearance.Button
        Me.kikan_rb2.BackColor = System.Drawing.SystemColors.Control
        Me.kikan_rb2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.kikan_rb2.Dock = System.Windows.Forms.DockStyle.Left
        Me.kikan_rb2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kikan_rb2.Location = New System.Drawing.Point(136, 0)
        Me.kikan_rb2.Name = "kikan_rb2"
        Me.kikan_rb2.Size = New System.Drawing.Size(56, 24)
        Me.kikan_rb2.TabIndex = 2
        Me.kikan_rb2.Text = "なし"
        Me.kikan_rb2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'kikan_rb1
        '
        Me.kikan_rb1.Appearance = System.Windows.Forms.Appearance.Button
        Me.kikan_rb1.BackColor = System.Drawing.SystemColors.Control
        Me.kikan_rb1.Checked = True
        Me.kikan_rb1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.kikan_rb1.Dock = System.Windows.Forms.DockStyle.Left
        Me.kikan_rb1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kikan_rb1.Location = New System.Drawing.Point(80, 0)
        Me.kikan_rb1.Name = "kikan_rb1"
        Me.kikan_rb1.Size = New System.Drawing.Size(56, 24)
        Me.kikan_rb1.TabIndex = 1
        Me.kikan_rb1.TabStop = True
        Me.kikan_rb1.Text = "あり"
        Me.kikan_rb1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 24)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "請求期間"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.cb_print)
        Me.Panel4.Controls.Add(Me.cb_yubin)
        Me.Panel4.Controls.Add(Me.Panel5)
        Me.Panel4.Controls.Add(Me.cb_query)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(840, 56)
        Me.Panel4.TabIndex = 4
        '
        'cb_print
        '
        Me.cb_print.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.cb_print.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_print.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_print.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_print.Location = New System.Drawing.Point(648, 0)
        Me.cb_print.Name = "cb_print"
        Me.cb_print.Size = New System.Drawing.Size(152, 26)
        Me.cb_print.TabIndex = 11
        Me.cb_print.Text = "請求書印刷"
        '
        'cb_yubin
        '
        Me.cb_yubin.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_yubin.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_yubin.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_yubin.Location = New System.Drawing.Point(648, 27)
        Me.cb_yubin.Name = "cb_yubin"
        Me.cb_yubin.Size = New System.Drawing.Size(152, 26)
        Me.cb_yubin.TabIndex = 10
        Me.cb_yubin.Text = "郵便取扱票印刷"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.hasou_dte)
        Me.Panel5.Controls.Add(Me.Label2)
        Me.Panel5.Controls.Add(Me.hasou_dts)
        Me.Panel5.Controls.Add(Me.Label1)
        Me.Panel5.Location = New System.Drawing.Point(0, 27)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(384, 24)
        Me.Panel5.TabIndex = 9
        '
        'hasou_dte
        '
        Me.hasou_dte.Dock = System.Windows.Forms.DockStyle.Left
        Me.hasou_dte.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.hasou_dte.Location = New System.Drawing.Point(240, 0)
        Me.hasou_dte.Name = "hasou_dte"
        Me.hasou_dte.Size = New System.Drawing.Size(144, 23)
        Me.hasou_dte.TabIndex = 11
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(208, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 24)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "～"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'hasou_dts
        '
        Me.hasou_dts.CalendarFont = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.hasou_dts.Dock = System.Windows.Forms.DockStyle.Left
        Me.hasou_dts.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.hasou_dts.Location = New System.Drawing.Point(64, 0)
        Me.hasou_dts.Name = "hasou_dts"
        Me.hasou_dts.Size = New System.Drawing.Size(144, 23)
        Me.hasou_dts.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 24)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "発送日"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cb_query
        '
        Me.cb_query.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_query.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_query.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_query.Location = New System.Drawing.Point(406, 19)
        Me.cb_query.Name = "cb_query"
        Me.cb_query.Size = New System.Drawing.Size(80, 32)
        Me.cb_query.TabIndex = 8
        Me.cb_query.Text = "表示"
        '
        'w_seikyusyo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(840, 470)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "w_seikyusyo"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cb_zoom As System.Windows.Forms.Button
    Friend WithEvents cb_close As System.Windows.Forms.Button
    Friend WithEvents dw_1 As Sybase.DataWindow.DataWindowControl
    Friend WithEvents cb_top As System.Windows.Forms.Button
    Friend WithEvents cb_front As System.Windows.Forms.Button
    Friend WithEvents cb_next As System.Windows.Forms.Button
    Friend WithEvents cb_last As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents kikan_rb1 As System.Windows.Forms.RadioButton
    Friend WithEvents kikan_rb2 As System.Windows.Forms.RadioButton
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents print_rb1 As System.Windows.Forms.RadioButton
    Friend WithEvents print_rb2 As System.Windows.Forms.RadioButton
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents hiduke_rb1 As System.Windows.Forms.RadioButton
    Friend WithEvents hiduke_rb2 As System.Windows.Forms.RadioButton
    Friend WithEvents keisyo_rb1 As System.Windows.Forms.RadioButton
    Friend WithEvents keisyo_rb2 As System.Windows.Forms.RadioButton
    Friend WithEvents cb_yubin As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents hasou_dte As System.Windows.Forms.DateTimePicker
    Friend WithEvents hasou_dts As System.Windows.Forms.DateTimePicker
    Friend WithEvents cb_query As System.Windows.Forms.Button
    Friend WithEvents cb_biko As System.Windows.Forms.Button
    Friend WithEvents cb_print As System.Windows.Forms.Button
End Class
