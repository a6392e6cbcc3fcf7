Imports System.Data.SqlClient
Imports System.Data.OracleClient
Imports masterUtilityComponent
Imports sagyosilj_utillity.ExcelTool
Imports System.EnterpriseServices
Imports takuhaikanri_utility

Partial Public Class w_main
    Inherits System.Windows.Forms.Form

#Region "初期化処理"
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(w_main))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.dw_1 = New Sybase.DataWindow.DataWindowControl
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.cb_irai_50 = New System.Windows.Forms.Button
        Me.txt_iraival = New System.Windows.Forms.TextBox
        Me.rb_memo = New System.Windows.Forms.RadioButton
        Me.rb_tyukai = New System.Windows.Forms.RadioButton
        Me.rb_iraiadd = New System.Windows.Forms.RadioButton
        Me.rb_iraifuri = New System.Windows.Forms.RadioButton
        Me.rb_iraitel = New System.Windows.Forms.RadioButton
        Me.rb_irainame = New System.Windows.Forms.RadioButton
        Me.rb_iraiall = New System.Windows.Forms.RadioButton
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.cb_irai_delete = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.cb_irai_new = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.dw_2 = New Sybase.DataWindow.DataWindowControl
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Panel12 = New System.Windows.Forms.Panel
        Me.cb_todoke_50 = New System.Windows.Forms.Button
        Me.txt_todoval = New System.Windows.Forms.TextBox
        Me.rb_todomemo = New System.Windows.Forms.RadioButton
        Me.rb_todoadd = New System.Windows.Forms.RadioButton
        Me.rb_todohuri = New System.Windows.Forms.RadioButton
        Me.rb_todotel = New System.Windows.Forms.RadioButton
        Me.rb_todoname = New System.Windows.Forms.RadioButton
        Me.rb_todoall = New System.Windows.Forms.RadioButton
        Me.Panel13 = New System.Windows.Forms.Panel
        Me.cb_uke_prt_on = New System.Windows.Forms.Button
        Me.Panel15 = New System.Windows.Forms.Panel
        Me.Panel11 = New System.Windows.Forms.Panel
        Me.Panel14 = New System.Windows.Forms.Panel
        Me.cb_uke_syohin = New System.Windows.Forms.Button
        Me.cb_uke_print = New System.Windows.Forms.Button
        Me.Panel10 = New System.Windows.Forms.Panel
        Me.cb_todoke_delete = New System.Windows.Forms.Button
        Me.cb_todoke_new = New System.Windows.Forms.Button
        Me.Panel29 = New System.Windows.Forms.Panel
        Me.cb_uke_add_irai = New System.Windows.Forms.Button
        Me.Panel31 = New System.Windows.Forms.Panel
        Me.b_irai_next = New System.Windows.Forms.Button
        Me.lb_uke_irai_cd = New System.Windows.Forms.Label
        Me.lb_uke_irai_name = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.b_irai_pre = New System.Windows.Forms.Button
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Button3 = New System.Windows.Forms.Button
        Me.cb_kiroku = New System.Windows.Forms.Button
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.cb_todokesaki = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.cb_irainusi = New System.Windows.Forms.Button
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.Panel16 = New System.Windows.Forms.Panel
        Me.Panel18 = New System.Windows.Forms.Panel
        Me.dw_3 = New Sybase.DataWindow.DataWindowControl
        Me.Panel17 = New System.Windows.Forms.Panel
        Me.Panel23 = New System.Windows.Forms.Panel
        Me.cb_kiroku_sibori = New System.Windows.Forms.Button
        Me.cb_kiroku_view = New System.Windows.Forms.Button
        Me.Panel25 = New System.Windows.Forms.Panel
        Me.Panel27 = New System.Windows.Forms.Panel
        Me.cb_kiroku_minyu = New System.Windows.Forms.CheckBox
        Me.Panel28 = New System.Windows.Forms.Panel
        Me.dt_kiroku_e = New System.Windows.Forms.DateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        Me.dt_kiroku_s = New System.Windows.Forms.DateTimePicker
        Me.Panel26 = New System.Windows.Forms.Panel
        Me.rb_kiroku_haso = New System.Windows.Forms.RadioButton
        Me.rb_kiroku_uke = New System.Windows.Forms.RadioButton
        Me.rb_kiroku_ok = New System.Windows.Forms.RadioButton
        Me.Panel24 = New System.Windows.Forms.Panel
        Me.Panel20 = New System.Windows.Forms.Panel
        Me.Panel30 = New System.Windows.Forms.Panel
        Me.cb_kiroku_print = New System.Windows.Forms.Button
        Me.cb_kiroku_syohin = New System.Windows.Forms.Button
        Me.Panel22 = New System.Windows.Forms.Panel
        Me.cb_kiroku_moti = New System.Windows.Forms.Button
        Me.cb_kiroku_nebiki = New System.Windows.Forms.Button
        Me.cb_kiroku_upd = New System.Windows.Forms.Button
        Me.cb_kiroku_del = New System.Windows.Forms.Button
        Me.Panel21 = New System.Windows.Forms.Panel
        Me.cb_kiroku_seikyu = New System.Windows.Forms.Button
        Me.Panel19 = New System.Windows.Forms.Panel
        Me.lb_kiro_irai_cd = New System.Windows.Forms.Label
        Me.lb_kiro_irai_name = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel14.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel16.SuspendLayout()
        Me.Panel18.SuspendLayout()
        Me.Panel17.SuspendLayout()
        Me.Panel23.SuspendLayout()
        Me.Panel25.SuspendLayout()
        Me.Panel27.SuspendLayout()
        Me.Panel20.SuspendLayout()
        Me.Panel19.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.dw_1)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Location = New System.Drawing.Point(8, 32)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(944, 280)
        Me.Panel1.TabIndex = 0
        '
        'dw_1
        '
        Me.dw_1.DataWindowObject = "d_lookup_irainusi"
        Me.dw_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dw_1.LibraryList = "main.pbl"
        Me.dw_1.Location = New System.Drawing.Point(0, 64)
        Me.dw_1.Name = "dw_1"
        Me.dw_1.ScrollBars = Sybase.DataWindow.DataWindowScrollBars.Both
        Me.dw_1.Size = New System.Drawing.Size(944, 216)
        Me.dw_1.TabIndex = 1
        Me.dw_1.Text = "DataWindowControl1"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.SystemColors.Control
        Me.Panel3.Controls.Add(Me.Panel8)
        Me.Panel3.Controls.Add(Me.Panel7)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(944, 64)
        Me.Panel3.TabIndex = 0
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.cb_irai_50)
        Me.Panel8.Controls.Add(Me.txt_iraival)
        Me.Panel8.Controls.Add(Me.rb_memo)
        Me.Panel8.Controls.Add(Me.rb_tyukai)
        Me.Panel8.Controls.Add(Me.rb_iraiadd)
        Me.Panel8.Controls.Add(Me.rb_iraifuri)
        Me.Panel8.Controls.Add(Me.rb_iraitel)
        Me.Panel8.Controls.Add(Me.rb_irainame)
        Me.Panel8.Controls.Add(Me.rb_iraiall)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel8.Location = New System.Drawing.Point(0, 32)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(944, 32)
        Me.Panel8.TabIndex = 9
        '
        'cb_irai_50
        '
        Me.cb_irai_50.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_irai_50.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_irai_50.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_irai_50.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_irai_50.Location = New System.Drawing.Point(792, 0)
        Me.cb_irai_50.Name = "cb_irai_50"
        Me.cb_irai_50.Size = New System.Drawing.Size(72, 32)
        Me.cb_irai_50.TabIndex = 6
        Me.cb_irai_50.Text = "50音"
        Me.ToolTip1.SetToolTip(Me.cb_irai_50, "50音での検索を行います")
        '
        'txt_iraival
        '
        Me.txt_iraival.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_iraival.Dock = System.Windows.Forms.DockStyle.Left
        Me.txt_iraival.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt_iraival.Location = New System.Drawing.Point(536, 0)
        Me.txt_iraival.Name = "txt_iraival"
        Me.txt_iraival.Size = New System.Drawing.Size(256, 31)
        Me.txt_iraival.TabIndex = 27
        Me.txt_iraival.Text = ""
        '
        'rb_memo
        '
        Me.rb_memo.Dock = System.Windows.Forms.DockStyle.Left
        Me.rb_memo.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb_memo.Location = New System.Drawing.Point(480, 0)
        Me.rb_memo.Name = "rb_memo"
        Me.rb_memo.Size = New System.Drawing.Size(56, 32)
        Me.rb_memo.TabIndex = 30
        Me.rb_memo.Text = "メモ"
        '
        'rb_tyukai
        '
        Me.rb_tyukai.Dock = System.Windows.Forms.DockStyle.Left
        Me.rb_tyukai.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb_tyukai.Location = New System.Drawing.Point(400, 0)
        Me.rb_tyukai.Name = "rb_tyukai"
        Me.rb_tyukai.Size = New System.Drawing.Size(80, 32)
        Me.rb_tyukai.TabIndex = 29
        Me.rb_tyukai.Text = "仲介者"
        '
        'rb_iraiadd
        '
        Me.rb_iraiadd.Dock = System.Windows.Forms.DockStyle.Left
        Me.rb_iraiadd.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb_iraiadd.Location = New System.Drawing.Point(320, 0)
        Me.rb_iraiadd.Name = "rb_iraiadd"
        Me.rb_iraiadd.Size = New System.Drawing.Size(80, 32)
        Me.rb_iraiadd.TabIndex = 26
        Me.rb_iraiadd.Text = "住所"
        '
        'rb_iraifuri
        '
        Me.rb_iraifuri.Dock = System.Windows.Forms.DockStyle.Left
        Me.rb_iraifuri.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb_iraifuri.Location = New System.Drawing.Point(240, 0)
        Me.rb_iraifuri.Name = "rb_iraifuri"
        Me.rb_iraifuri.Size = New System.Drawing.Size(80, 32)
        Me.rb_iraifuri.TabIndex = 25
        Me.rb_iraifuri.Text = "フリガナ"
        '
        'rb_iraitel
        '
        Me.rb_iraitel.Dock = System.Windows.Forms.DockStyle.Left
        Me.rb_iraitel.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb_iraitel.Location = New System.Drawing.Point(160, 0)
        Me.rb_iraitel.Name = "rb_iraitel"
        Me.rb_iraitel.Size = New System.Drawing.Size(80, 32)
        Me.rb_iraitel.TabIndex = 24
        Me.rb_iraitel.Text = "ＴＥＬ"
        '
        'rb_irainame
        '
        Me.rb_irainame.Dock = System.Windows.Forms.DockStyle.Left
        Me.rb_irainame.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb_irainame.Location = New System.Drawing.Point(80, 0)
        Me.rb_irainame.Name = "rb_irainame"
        Me.rb_irainame.Size = New System.Drawing.Size(80, 32)
        Me.rb_irainame.TabIndex = 23
        Me.rb_irainame.Text = "氏名"
        '
        'rb_iraiall
        '
        Me.rb_iraiall.Checked = True
        Me.rb_iraiall.Dock = System.Windows.Forms.DockStyle.Left
        Me.rb_iraiall.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb_iraiall.Location = New System.Drawing.Point(0, 0)
        Me.rb_iraiall.Name = "rb_iraiall"
        Me.rb_iraiall.Size = New System.Drawing.Size(80, 32)
        Me.rb_iraiall.TabIndex = 22
        Me.rb_iraiall.TabStop = True
        Me.rb_iraiall.Text = "全件"
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.cb_irai_delete)
        Me.Panel7.Controls.Add(Me.Button1)
        Me.Panel7.Controls.Add(Me.cb_irai_new)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Location = New System.Drawing.Point(0, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(944, 32)
        Me.Panel7.TabIndex = 8
        '
        'cb_irai_delete
        '
        Me.cb_irai_delete.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_irai_delete.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_irai_delete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_irai_delete.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_irai_delete.Location = New System.Drawing.Point(96, 0)
        Me.cb_irai_delete.Name = "cb_irai_delete"
        Me.cb_irai_delete.Size = New System.Drawing.Size(96, 32)
        Me.cb_irai_delete.TabIndex = 3
        Me.cb_irai_delete.Text = "依頼主削除"
        Me.ToolTip1.SetToolTip(Me.cb_irai_delete, "選択された依頼主を削除します")
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.LightCyan
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.MediumBlue
        Me.Button1.Location = New System.Drawing.Point(768, 0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(176, 32)
        Me.Button1.TabIndex = 8
        Me.Button1.Text = "届け先選択"
        Me.ToolTip1.SetToolTip(Me.Button1, "届け先名簿・伝票印刷画面を開きます")
        '
        'cb_irai_new
        '
        Me.cb_irai_new.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_irai_new.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_irai_new.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_irai_new.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_irai_new.Location = New System.Drawing.Point(0, 0)
        Me.cb_irai_new.Name = "cb_irai_new"
        Me.cb_irai_new.Size = New System.Drawing.Size(96, 32)
        Me.cb_irai_new.TabIndex = 1
        Me.cb_irai_new.Text = "依頼主登録"
        Me.ToolTip1.SetToolTip(Me.cb_irai_new, "依頼主を新規で登録します")
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Panel9)
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Location = New System.Drawing.Point(8, 184)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(944, 176)
        Me.Panel2.TabIndex = 1
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.dw_2)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel9.Location = New System.Drawing.Point(0, 96)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(944, 80)
        Me.Panel9.TabIndex = 2
        '
        'dw_2
        '
        Me.dw_2.DataWindowObject = "d_uketuke"
        Me.dw_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dw_2.LibraryList = "main.pbl"
        Me.dw_2.Location = New System.Drawing.Point(0, 0)
        Me.dw_2.Name = "dw_2"
        Me.dw_2.ScrollBars = Sybase.DataWindow.DataWindowScrollBars.Both
        Me.dw_2.Size = New System.Drawing.Size(944, 80)
        Me.dw_2.TabIndex = 0
        Me.dw_2.Text = "DataWindowControl1"
        Me.ToolTip1.SetToolTip(Me.dw_2, "項目名のクリックと右クリックで並べ替えができます")
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.LightCyan
        Me.Panel4.Controls.Add(Me.Panel12)
        Me.Panel4.Controls.Add(Me.Panel11)
        Me.Panel4.Controls.Add(Me.Panel10)
        Me.Panel4.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(944, 96)
        Me.Panel4.TabIndex = 1
        '
        'Panel12
        '
        Me.Panel12.Controls.Add(Me.cb_todoke_50)
        Me.Panel12.Controls.Add(Me.txt_todoval)
        Me.Panel12.Controls.Add(Me.rb_todomemo)
        Me.Panel12.Controls.Add(Me.rb_todoadd)
        Me.Panel12.Controls.Add(Me.rb_todohuri)
        Me.Panel12.Controls.Add(Me.rb_todotel)
        Me.Panel12.Controls.Add(Me.rb_todoname)
        Me.Panel12.Controls.Add(Me.rb_todoall)
        Me.Panel12.Controls.Add(Me.Panel13)
        Me.Panel12.Controls.Add(Me.cb_uke_prt_on)
        Me.Panel12.Controls.Add(Me.Panel15)
        Me.Panel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel12.Location = New System.Drawing.Point(0, 64)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(944, 32)
        Me.Panel12.TabIndex = 17
        '
        'cb_todoke_50
        '
        Me.cb_todoke_50.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_todoke_50.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_todoke_50.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_todoke_50.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_todoke_50.Location = New System.Drawing.Point(864, 0)
        Me.cb_todoke_50.Name = "cb_todoke_50"
        Me.cb_todoke_50.Size = New System.Drawing.Size(72, 32)
        Me.cb_todoke_50.TabIndex = 11
        Me.cb_todoke_50.Text = "50音"
        Me.ToolTip1.SetToolTip(Me.cb_todoke_50, "50音での検索を行います")
        '
        'txt_todoval
        '
        Me.txt_todoval.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_todoval.Dock = System.Windows.Forms.DockStyle.Left
        Me.txt_todoval.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt_todoval.Location = New System.Drawing.Point(608, 0)
        Me.txt_todoval.Name = "txt_todoval"
        Me.txt_todoval.Size = New System.Drawing.Size(256, 31)
        Me.txt_todoval.TabIndex = 20
        Me.txt_todoval.Text = ""
        '
        'rb_todomemo
        '
        Me.rb_todomemo.Dock = System.Windows.Forms.DockStyle.Left
        Me.rb_todomemo.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb_todomemo.Location = New System.Drawing.Point(528, 0)
        Me.rb_todomemo.Name = "rb_todomemo"
        Me.rb_todomemo.Size = New System.Drawing.Size(80, 32)
        Me.rb_todomemo.TabIndex = 24
        Me.rb_todomemo.Text = "メモ"
        '
        'rb_todoadd
        '
        Me.rb_todoadd.Dock = System.Windows.Forms.DockStyle.Left
        Me.rb_todoadd.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb_todoadd.Location = New System.Drawing.Point(448, 0)
        Me.rb_todoadd.Name = "rb_todoadd"
        Me.rb_todoadd.Size = New System.Drawing.Size(80, 32)
        Me.rb_todoadd.TabIndex = 19
        Me.rb_todoadd.Text = "住所"
        '
        'rb_todohuri
        '
        Me.rb_todohuri.Dock = System.Windows.Forms.DockStyle.Left
        Me.rb_todohuri.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb_todohuri.Location = New System.Drawing.Point(368, 0)
        Me.rb_todohuri.Name = "rb_todohuri"
        Me.rb_todohuri.Size = New System.Drawing.Size(80, 32)
        Me.rb_todohuri.TabIndex = 18
        Me.rb_todohuri.Text = "フリガナ"
        '
        'rb_todotel
        '
        Me.rb_todotel.Dock = System.Windows.Forms.DockStyle.Left
        Me.rb_todotel.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb_todotel.Location = New System.Drawing.Point(288, 0)
        Me.rb_todotel.Name = "rb_todotel"
        Me.rb_todotel.Size = New System.Drawing.Size(80, 32)
        Me.rb_todotel.TabIndex = 17
        Me.rb_todotel.Text = "ＴＥＬ"
        '
        'rb_todoname
        '
        Me.rb_todoname.Dock = System.Windows.Forms.DockStyle.Left
        Me.rb_todoname.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb_todoname.Location = New System.Drawing.Point(208, 0)
        Me.rb_todoname.Name = "rb_todoname"
        Me.rb_todoname.Size = New System.Drawing.Size(80, 32)
        Me.rb_todoname.TabIndex = 16
        Me.rb_todoname.Text = "氏名"
        '
        'rb_todoall
        '
        Me.rb_todoall.Checked = True
        Me.rb_todoall.Dock = System.Windows.Forms.DockStyle.Left
        Me.rb_todoall.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb_todoall.Location = New System.Drawing.Point(128, 0)
        Me.rb_todoall.Name = "rb_todoall"
        Me.rb_todoall.Size = New System.Drawing.Size(80, 32)
        Me.rb_todoall.TabIndex = 15
        Me.rb_todoall.TabStop = True
        Me.rb_todoall.Text = "全件"
        '
        'Panel13
        '
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel13.Location = New System.Drawing.Point(104, 0)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(24, 32)
        Me.Panel13.TabIndex = 22
        '
        'cb_uke_prt_on
        '
        Me.cb_uke_prt_on.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_uke_prt_on.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_uke_prt_on.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_uke_prt_on.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_uke_prt_on.Location = New System.Drawing.Point(56, 0)
        Me.cb_uke_prt_on.Name = "cb_uke_prt_on"
        Me.cb_uke_prt_on.Size = New System.Drawing.Size(48, 32)
        Me.cb_uke_prt_on.TabIndex = 6
        Me.cb_uke_prt_on.Text = "すべてON"
        Me.ToolTip1.SetToolTip(Me.cb_uke_prt_on, "すべての届け先に伝票印刷のチェックを制御します")
        '
        'Panel15
        '
        Me.Panel15.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel15.Location = New System.Drawing.Point(0, 0)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(56, 32)
        Me.Panel15.TabIndex = 23
        '
        'Panel11
        '
        Me.Panel11.Controls.Add(Me.Panel14)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel11.Location = New System.Drawing.Point(0, 32)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(944, 32)
        Me.Panel11.TabIndex = 16
        '
        'Panel14
        '
        Me.Panel14.Controls.Add(Me.cb_uke_syohin)
        Me.Panel14.Controls.Add(Me.cb_uke_print)
        Me.Panel14.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel14.Location = New System.Drawing.Point(0, 0)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(480, 32)
        Me.Panel14.TabIndex = 14
        '
        'cb_uke_syohin
        '
        Me.cb_uke_syohin.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_uke_syohin.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_uke_syohin.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_uke_syohin.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_uke_syohin.Location = New System.Drawing.Point(136, 0)
        Me.cb_uke_syohin.Name = "cb_uke_syohin"
        Me.cb_uke_syohin.Size = New System.Drawing.Size(120, 32)
        Me.cb_uke_syohin.TabIndex = 8
        Me.cb_uke_syohin.Text = "一括商品選択"
        Me.ToolTip1.SetToolTip(Me.cb_uke_syohin, "チェックの入った届け先に一括で同一の商品を設定します")
        '
        'cb_uke_print
        '
        Me.cb_uke_print.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_uke_print.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_uke_print.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_uke_print.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_uke_print.Location = New System.Drawing.Point(0, 0)
        Me.cb_uke_print.Name = "cb_uke_print"
        Me.cb_uke_print.Size = New System.Drawing.Size(136, 32)
        Me.cb_uke_print.TabIndex = 13
        Me.cb_uke_print.Text = "宅配伝票印刷"
        Me.ToolTip1.SetToolTip(Me.cb_uke_print, "チェックが入った届け先の宅配伝票の印刷を行います")
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.cb_todoke_delete)
        Me.Panel10.Controls.Add(Me.cb_todoke_new)
        Me.Panel10.Controls.Add(Me.Panel29)
        Me.Panel10.Controls.Add(Me.cb_uke_add_irai)
        Me.Panel10.Controls.Add(Me.Panel31)
        Me.Panel10.Controls.Add(Me.b_irai_next)
        Me.Panel10.Controls.Add(Me.lb_uke_irai_cd)
        Me.Panel10.Controls.Add(Me.lb_uke_irai_name)
        Me.Panel10.Controls.Add(Me.Label2)
        Me.Panel10.Controls.Add(Me.b_irai_pre)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel10.Location = New System.Drawing.Point(0, 0)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(944, 32)
        Me.Panel10.TabIndex = 15
        '
        'cb_todoke_delete
        '
        Me.cb_todoke_delete.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_todoke_delete.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_todoke_delete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_todoke_delete.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_todoke_delete.Location = New System.Drawing.Point(824, 0)
        Me.cb_todoke_delete.Name = "cb_todoke_delete"
        Me.cb_todoke_delete.Size = New System.Drawing.Size(104, 32)
        Me.cb_todoke_delete.TabIndex = 5
        Me.cb_todoke_delete.Text = "お届け先削除"
        Me.ToolTip1.SetToolTip(Me.cb_todoke_delete, "選択された届け先を削除します")
        '
        'cb_todoke_new
        '
        Me.cb_todoke_new.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_todoke_new.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_todoke_new.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_todoke_new.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_todoke_new.Location = New System.Drawing.Point(712, 0)
        Me.cb_todoke_new.Name = "cb_todoke_new"
        Me.cb_todoke_new.Size = New System.Drawing.Size(112, 32)
        Me.cb_todoke_new.TabIndex = 3
        Me.cb_todoke_new.Text = "お届け先登録"
        Me.ToolTip1.SetToolTip(Me.cb_todoke_new, "届け先を新規登録します")
        '
        'Panel29
        '
        Me.Panel29.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel29.Location = New System.Drawing.Point(680, 0)
        Me.Panel29.Name = "Panel29"
        Me.Panel29.Size = New System.Drawing.Size(32, 32)
        Me.Panel29.TabIndex = 10
        '
        'cb_uke_add_irai
        '
        Me.cb_uke_add_irai.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_uke_add_irai.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_uke_add_irai.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_uke_add_irai.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_uke_add_irai.Location = New System.Drawing.Point(528, 0)
        Me.cb_uke_add_irai.Name = "cb_uke_add_irai"
        Me.cb_uke_add_irai.Size = New System.Drawing.Size(152, 32)
        Me.cb_uke_add_irai.TabIndex = 9
        Me.cb_uke_add_irai.Text = "依頼主を届け先に追加"
        Me.ToolTip1.SetToolTip(Me.cb_uke_add_irai, "依頼主を届け先に追加します")
        '
        'Panel31
        '
        Me.Panel31.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel31.Location = New System.Drawing.Point(496, 0)
        Me.Panel31.Name = "Panel31"
        Me.Panel31.Size = New System.Drawing.Size(32, 32)
        Me.Panel31.TabIndex = 13
        '
        'b_irai_next
        '
        Me.b_irai_next.Cursor = System.Windows.Forms.Cursors.Hand
        Me.b_irai_next.Dock = System.Windows.Forms.DockStyle.Left
        Me.b_irai_next.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.b_irai_next.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.b_irai_next.Location = New System.Drawing.Point(456, 0)
        Me.b_irai_next.Name = "b_irai_next"
        Me.b_irai_next.Size = New System.Drawing.Size(40, 32)
        Me.b_irai_next.TabIndex = 12
        Me.b_irai_next.Text = "次へ"
        '
        'lb_uke_irai_cd
        '
        Me.lb_uke_irai_cd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb_uke_irai_cd.Dock = System.Windows.Forms.DockStyle.Left
        Me.lb_uke_irai_cd.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lb_uke_irai_cd.Location = New System.Drawing.Point(432, 0)
        Me.lb_uke_irai_cd.Name = "lb_uke_irai_cd"
        Me.lb_uke_irai_cd.Size = New System.Drawing.Size(24, 32)
        Me.lb_uke_irai_cd.TabIndex = 2
        Me.lb_uke_irai_cd.Visible = False
        '
        'lb_uke_irai_name
        '
        Me.lb_uke_irai_name.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb_uke_irai_name.Dock = System.Windows.Forms.DockStyle.Left
        Me.lb_uke_irai_name.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lb_uke_irai_name.Location = New System.Drawing.Point(104, 0)
        Me.lb_uke_irai_name.Name = "lb_uke_irai_name"
        Me.lb_uke_irai_name.Size = New System.Drawing.Size(328, 32)
        Me.lb_uke_irai_name.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.LightCyan
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(40, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 32)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "依頼主："
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'b_irai_pre
        '
        Me.b_irai_pre.Cursor = System.Windows.Forms.Cursors.Hand
        Me.b_irai_pre.Dock = System.Windows.Forms.DockStyle.Left
        Me.b_irai_pre.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.b_irai_pre.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.b_irai_pre.Location = New System.Drawing.Point(0, 0)
        Me.b_irai_pre.Name = "b_irai_pre"
        Me.b_irai_pre.Size = New System.Drawing.Size(40, 32)
        Me.b_irai_pre.TabIndex = 11
        Me.b_irai_pre.Text = "前へ"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.White
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.Button3)
        Me.Panel5.Controls.Add(Me.cb_kiroku)
        Me.Panel5.Controls.Add(Me.PictureBox2)
        Me.Panel5.Controls.Add(Me.cb_todokesaki)
        Me.Panel5.Controls.Add(Me.PictureBox1)
        Me.Panel5.Controls.Add(Me.cb_irainusi)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(1008, 40)
        Me.Panel5.TabIndex = 2
        '
        'Button3
        '
        Me.Button3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button3.Location = New System.Drawing.Point(902, 0)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(104, 38)
        Me.Button3.TabIndex = 5
        Me.Button3.Text = "閉じる"
        '
        'cb_kiroku
        '
        Me.cb_kiroku.BackColor = System.Drawing.SystemColors.Control
        Me.cb_kiroku.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_kiroku.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_kiroku.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_kiroku.Location = New System.Drawing.Point(512, 0)
        Me.cb_kiroku.Name = "cb_kiroku"
        Me.cb_kiroku.Size = New System.Drawing.Size(204, 38)
        Me.cb_kiroku.TabIndex = 4
        Me.cb_kiroku.Text = "配達記録・請求書印刷"
        Me.ToolTip1.SetToolTip(Me.cb_kiroku, "請求書などの印刷を行います")
        '
        'PictureBox2
        '
        Me.PictureBox2.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(460, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(52, 38)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 3
        Me.PictureBox2.TabStop = False
        '
        'cb_todokesaki
        '
        Me.cb_todokesaki.BackColor = System.Drawing.SystemColors.Control
        Me.cb_todokesaki.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_todokesaki.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_todokesaki.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_todokesaki.Location = New System.Drawing.Point(256, 0)
        Me.cb_todokesaki.Name = "cb_todokesaki"
        Me.cb_todokesaki.Size = New System.Drawing.Size(204, 38)
        Me.cb_todokesaki.TabIndex = 2
        Me.cb_todokesaki.Text = "届け先名簿・伝票印刷"
        Me.ToolTip1.SetToolTip(Me.cb_todokesaki, "依頼主に対する届け先を表示します")
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Gainsboro
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(204, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(52, 38)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'cb_irainusi
        '
        Me.cb_irainusi.BackColor = System.Drawing.Color.DarkGreen
        Me.cb_irainusi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_irainusi.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_irainusi.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_irainusi.ForeColor = System.Drawing.Color.White
        Me.cb_irainusi.Location = New System.Drawing.Point(0, 0)
        Me.cb_irainusi.Name = "cb_irainusi"
        Me.cb_irainusi.Size = New System.Drawing.Size(204, 38)
        Me.cb_irainusi.TabIndex = 0
        Me.cb_irainusi.Text = "依頼主名簿"
        Me.ToolTip1.SetToolTip(Me.cb_irainusi, "依頼主名簿を表示します")
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.SystemColors.Control
        Me.Panel6.Controls.Add(Me.Panel16)
        Me.Panel6.Controls.Add(Me.Panel2)
        Me.Panel6.Controls.Add(Me.Panel1)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(0, 40)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(1008, 706)
        Me.Panel6.TabIndex = 3
        '
        'Panel16
        '
        Me.Panel16.BackColor = System.Drawing.Color.LightPink
        Me.Panel16.Controls.Add(Me.Panel18)
        Me.Panel16.Controls.Add(Me.Panel17)
        Me.Panel16.Location = New System.Drawing.Point(8, 368)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Size = New System.Drawing.Size(992, 280)
        Me.Panel16.TabIndex = 2
        '
        'Panel18
        '
        Me.Panel18.Controls.Add(Me.dw_3)
        Me.Panel18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel18.Location = New System.Drawing.Point(0, 96)
        Me.Panel18.Name = "Panel18"
        Me.Panel18.Size = New System.Drawing.Size(992, 184)
        Me.Panel18.TabIndex = 1
        '
        'dw_3
        '
        Me.dw_3.DataWindowObject = "d_haitatukiroku"
        Me.dw_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dw_3.LibraryList = "main.pbl;takuhai_f.pbl"
        Me.dw_3.Location = New System.Drawing.Point(0, 0)
        Me.dw_3.Name = "dw_3"
        Me.dw_3.ScrollBars = Sybase.DataWindow.DataWindowScrollBars.Both
        Me.dw_3.Size = New System.Drawing.Size(992, 184)
        Me.dw_3.TabIndex = 0
        Me.dw_3.Text = "DataWindowControl1"
        '
        'Panel17
        '
        Me.Panel17.Controls.Add(Me.Panel23)
        Me.Panel17.Controls.Add(Me.Panel20)
        Me.Panel17.Controls.Add(Me.Panel19)
        Me.Panel17.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel17.Location = New System.Drawing.Point(0, 0)
        Me.Panel17.Name = "Panel17"
        Me.Panel17.Size = New System.Drawing.Size(992, 96)
        Me.Panel17.TabIndex = 0
        '
        'Panel23
        '
        Me.Panel23.Controls.Add(Me.cb_kiroku_sibori)
        Me.Panel23.Controls.Add(Me.cb_kiroku_view)
        Me.Panel23.Controls.Add(Me.Panel25)
        Me.Panel23.Controls.Add(Me.rb_kiroku_haso)
        Me.Panel23.Controls.Add(Me.rb_kiroku_uke)
        Me.Panel23.Controls.Add(Me.rb_kiroku_ok)
        Me.Panel23.Controls.Add(Me.Panel24)
        Me.Panel23.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel23.Location = New System.Drawing.Point(0, 64)
        Me.Panel23.Name = "Panel23"
        Me.Panel23.Size = New System.Drawing.Size(992, 32)
        Me.Panel23.TabIndex = 2
        '
        'cb_kiroku_sibori
        '
        Me.cb_kiroku_sibori.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_kiroku_sibori.Dock = System.Windows.Forms.DockStyle.Right
        Me.cb_kiroku_sibori.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_kiroku_sibori.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_kiroku_sibori.Location = New System.Drawing.Point(896, 0)
        Me.cb_kiroku_sibori.Name = "cb_kiroku_sibori"
        Me.cb_kiroku_sibori.Size = New System.Drawing.Size(96, 32)
        Me.cb_kiroku_sibori.TabIndex = 6
        Me.cb_kiroku_sibori.Text = "追加絞込"
        Me.ToolTip1.SetToolTip(Me.cb_kiroku_sibori, "表示条件に追加で指定します")
        '
        'cb_kiroku_view
        '
        Me.cb_kiroku_view.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_kiroku_view.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_kiroku_view.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_kiroku_view.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_kiroku_view.Location = New System.Drawing.Point(760, 0)
        Me.cb_kiroku_view.Name = "cb_kiroku_view"
        Me.cb_kiroku_view.Size = New System.Drawing.Size(96, 32)
        Me.cb_kiroku_view.TabIndex = 5
        Me.cb_kiroku_view.Text = "表示"
        Me.ToolTip1.SetToolTip(Me.cb_kiroku_view, "指定した条件で表示を行います")
        '
        'Panel25
        '
        Me.Panel25.Controls.Add(Me.Panel27)
        Me.Panel25.Controls.Add(Me.Panel26)
        Me.Panel25.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel25.Location = New System.Drawing.Point(296, 0)
        Me.Panel25.Name = "Panel25"
        Me.Panel25.Size = New System.Drawing.Size(464, 32)
        Me.Panel25.TabIndex = 4
        '
        'Panel27
        '
        Me.Panel27.Controls.Add(Me.cb_kiroku_minyu)
        Me.Panel27.Controls.Add(Me.Panel28)
        Me.Panel27.Controls.Add(Me.dt_kiroku_e)
        Me.Panel27.Controls.Add(Me.Label3)
        Me.Panel27.Controls.Add(Me.dt_kiroku_s)
        Me.Panel27.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel27.Location = New System.Drawing.Point(0, 4)
        Me.Panel27.Name = "Panel27"
        Me.Panel27.Size = New System.Drawing.Size(464, 28)
        Me.Panel27.TabIndex = 5
        '
        'cb_kiroku_minyu
        '
        Me.cb_kiroku_minyu.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_kiroku_minyu.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_kiroku_minyu.Location = New System.Drawing.Point(328, 0)
        Me.cb_kiroku_minyu.Name = "cb_kiroku_minyu"
        Me.cb_kiroku_minyu.Size = New System.Drawing.Size(120, 28)
        Me.cb_kiroku_minyu.TabIndex = 6
        Me.cb_kiroku_minyu.Text = "未入力のもの"
        '
        'Panel28
        '
        Me.Panel28.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel28.Location = New System.Drawing.Point(312, 0)
        Me.Panel28.Name = "Panel28"
        Me.Panel28.Size = New System.Drawing.Size(16, 28)
        Me.Panel28.TabIndex = 7
        '
        'dt_kiroku_e
        '
        Me.dt_kiroku_e.CalendarFont = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dt_kiroku_e.Dock = System.Windows.Forms.DockStyle.Left
        Me.dt_kiroku_e.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dt_kiroku_e.Location = New System.Drawing.Point(168, 0)
        Me.dt_kiroku_e.Name = "dt_kiroku_e"
        Me.dt_kiroku_e.Size = New System.Drawing.Size(144, 23)
        Me.dt_kiroku_e.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(144, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(24, 28)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "～"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dt_kiroku_s
        '
        Me.dt_kiroku_s.Dock = System.Windows.Forms.DockStyle.Left
        Me.dt_kiroku_s.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dt_kiroku_s.Location = New System.Drawing.Point(0, 0)
        Me.dt_kiroku_s.Name = "dt_kiroku_s"
        Me.dt_kiroku_s.Size = New System.Drawing.Size(144, 23)
        Me.dt_kiroku_s.TabIndex = 3
        '
        'Panel26
        '
        Me.Panel26.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel26.Location = New System.Drawing.Point(0, 0)
        Me.Panel26.Name = "Panel26"
        Me.Panel26.Size = New System.Drawing.Size(464, 4)
        Me.Panel26.TabIndex = 4
        '
        'rb_kiroku_haso
        '
        Me.rb_kiroku_haso.Dock = System.Windows.Forms.DockStyle.Left
        Me.rb_kiroku_haso.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb_kiroku_haso.Location = New System.Drawing.Point(216, 0)
        Me.rb_kiroku_haso.Name = "rb_kiroku_haso"
        Me.rb_kiroku_haso.Size = New System.Drawing.Size(80, 32)
        Me.rb_kiroku_haso.TabIndex = 2
        Me.rb_kiroku_haso.Text = "発送日"
        '
        'rb_kiroku_uke
        '
        Me.rb_kiroku_uke.Dock = System.Windows.Forms.DockStyle.Left
        Me.rb_kiroku_uke.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb_kiroku_uke.Location = New System.Drawing.Point(136, 0)
        Me.rb_kiroku_uke.Name = "rb_kiroku_uke"
        Me.rb_kiroku_uke.Size = New System.Drawing.Size(80, 32)
        Me.rb_kiroku_uke.TabIndex = 2
        Me.rb_kiroku_uke.Text = "受付日"
        '
        'rb_kiroku_ok
        '
        Me.rb_kiroku_ok.Checked = True
        Me.rb_kiroku_ok.Dock = System.Windows.Forms.DockStyle.Left
        Me.rb_kiroku_ok.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb_kiroku_ok.Location = New System.Drawing.Point(56, 0)
        Me.rb_kiroku_ok.Name = "rb_kiroku_ok"
        Me.rb_kiroku_ok.Size = New System.Drawing.Size(80, 32)
        Me.rb_kiroku_ok.TabIndex = 1
        Me.rb_kiroku_ok.TabStop = True
        Me.rb_kiroku_ok.Text = "全件"
        '
        'Panel24
        '
        Me.Panel24.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel24.Location = New System.Drawing.Point(0, 0)
        Me.Panel24.Name = "Panel24"
        Me.Panel24.Size = New System.Drawing.Size(56, 32)
        Me.Panel24.TabIndex = 0
        '
        'Panel20
        '
        Me.Panel20.Controls.Add(Me.Panel30)
        Me.Panel20.Controls.Add(Me.cb_kiroku_print)
        Me.Panel20.Controls.Add(Me.cb_kiroku_syohin)
        Me.Panel20.Controls.Add(Me.Panel22)
        Me.Panel20.Controls.Add(Me.cb_kiroku_moti)
        Me.Panel20.Controls.Add(Me.cb_kiroku_nebiki)
        Me.Panel20.Controls.Add(Me.cb_kiroku_upd)
        Me.Panel20.Controls.Add(Me.cb_kiroku_del)
        Me.Panel20.Controls.Add(Me.Panel21)
        Me.Panel20.Controls.Add(Me.cb_kiroku_seikyu)
        Me.Panel20.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel20.Location = New System.Drawing.Point(0, 32)
        Me.Panel20.Name = "Panel20"
        Me.Panel20.Size = New System.Drawing.Size(992, 32)
        Me.Panel20.TabIndex = 1
        '
        'Panel30
        '
        Me.Panel30.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel30.Location = New System.Drawing.Point(424, 0)
        Me.Panel30.Name = "Panel30"
        Me.Panel30.Size = New System.Drawing.Size(32, 32)
        Me.Panel30.TabIndex = 9
        '
        'cb_kiroku_print
        '
        Me.cb_kiroku_print.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_kiroku_print.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_kiroku_print.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_kiroku_print.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_kiroku_print.Location = New System.Drawing.Point(320, 0)
        Me.cb_kiroku_print.Name = "cb_kiroku_print"
        Me.cb_kiroku_print.Size = New System.Drawing.Size(104, 32)
        Me.cb_kiroku_print.TabIndex = 7
        Me.cb_kiroku_print.Text = "宅配伝票印刷"
        Me.ToolTip1.SetToolTip(Me.cb_kiroku_print, "選択された行の宅配伝票を印刷します")
        '
        'cb_kiroku_syohin
        '
        Me.cb_kiroku_syohin.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_kiroku_syohin.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_kiroku_syohin.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_kiroku_syohin.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_kiroku_syohin.Location = New System.Drawing.Point(224, 0)
        Me.cb_kiroku_syohin.Name = "cb_kiroku_syohin"
        Me.cb_kiroku_syohin.Size = New System.Drawing.Size(96, 32)
        Me.cb_kiroku_syohin.TabIndex = 8
        Me.cb_kiroku_syohin.Text = "商品選択"
        Me.ToolTip1.SetToolTip(Me.cb_kiroku_syohin, "選択された行に商品を設定します")
        Me.cb_kiroku_syohin.Visible = False
        '
        'Panel22
        '
        Me.Panel22.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel22.Location = New System.Drawing.Point(192, 0)
        Me.Panel22.Name = "Panel22"
        Me.Panel22.Size = New System.Drawing.Size(32, 32)
        Me.Panel22.TabIndex = 4
        '
        'cb_kiroku_moti
        '
        Me.cb_kiroku_moti.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_kiroku_moti.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_kiroku_moti.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_kiroku_moti.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_kiroku_moti.Location = New System.Drawing.Point(96, 0)
        Me.cb_kiroku_moti.Name = "cb_kiroku_moti"
        Me.cb_kiroku_moti.Size = New System.Drawing.Size(96, 32)
        Me.cb_kiroku_moti.TabIndex = 3
        Me.cb_kiroku_moti.Text = "持ち帰り"
        Me.ToolTip1.SetToolTip(Me.cb_kiroku_moti, "持ち帰りの行を追加します")
        '
        'cb_kiroku_nebiki
        '
        Me.cb_kiroku_nebiki.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_kiroku_nebiki.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_kiroku_nebiki.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_kiroku_nebiki.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_kiroku_nebiki.Location = New System.Drawing.Point(0, 0)
        Me.cb_kiroku_nebiki.Name = "cb_kiroku_nebiki"
        Me.cb_kiroku_nebiki.Size = New System.Drawing.Size(96, 32)
        Me.cb_kiroku_nebiki.TabIndex = 2
        Me.cb_kiroku_nebiki.Text = "値引"
        Me.ToolTip1.SetToolTip(Me.cb_kiroku_nebiki, "値引きの行を追加します")
        '
        'cb_kiroku_upd
        '
        Me.cb_kiroku_upd.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_kiroku_upd.Dock = System.Windows.Forms.DockStyle.Right
        Me.cb_kiroku_upd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_kiroku_upd.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_kiroku_upd.Location = New System.Drawing.Point(664, 0)
        Me.cb_kiroku_upd.Name = "cb_kiroku_upd"
        Me.cb_kiroku_upd.Size = New System.Drawing.Size(96, 32)
        Me.cb_kiroku_upd.TabIndex = 0
        Me.cb_kiroku_upd.Text = "登録"
        Me.ToolTip1.SetToolTip(Me.cb_kiroku_upd, "設定した値を保存します")
        '
        'cb_kiroku_del
        '
        Me.cb_kiroku_del.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_kiroku_del.Dock = System.Windows.Forms.DockStyle.Right
        Me.cb_kiroku_del.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_kiroku_del.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_kiroku_del.Location = New System.Drawing.Point(760, 0)
        Me.cb_kiroku_del.Name = "cb_kiroku_del"
        Me.cb_kiroku_del.Size = New System.Drawing.Size(96, 32)
        Me.cb_kiroku_del.TabIndex = 5
        Me.cb_kiroku_del.Text = "削除"
        Me.ToolTip1.SetToolTip(Me.cb_kiroku_del, "選択された行を削除します")
        '
        'Panel21
        '
        Me.Panel21.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel21.Location = New System.Drawing.Point(856, 0)
        Me.Panel21.Name = "Panel21"
        Me.Panel21.Size = New System.Drawing.Size(32, 32)
        Me.Panel21.TabIndex = 1
        '
        'cb_kiroku_seikyu
        '
        Me.cb_kiroku_seikyu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_kiroku_seikyu.Dock = System.Windows.Forms.DockStyle.Right
        Me.cb_kiroku_seikyu.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_kiroku_seikyu.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_kiroku_seikyu.Location = New System.Drawing.Point(888, 0)
        Me.cb_kiroku_seikyu.Name = "cb_kiroku_seikyu"
        Me.cb_kiroku_seikyu.Size = New System.Drawing.Size(104, 32)
        Me.cb_kiroku_seikyu.TabIndex = 6
        Me.cb_kiroku_seikyu.Text = "請求書印刷"
        Me.ToolTip1.SetToolTip(Me.cb_kiroku_seikyu, "請求書を印刷します")
        '
        'Panel19
        '
        Me.Panel19.Controls.Add(Me.lb_kiro_irai_cd)
        Me.Panel19.Controls.Add(Me.lb_kiro_irai_name)
        Me.Panel19.Controls.Add(Me.Label1)
        Me.Panel19.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel19.Location = New System.Drawing.Point(0, 0)
        Me.Panel19.Name = "Panel19"
        Me.Panel19.Size = New System.Drawing.Size(992, 32)
        Me.Panel19.TabIndex = 0
        '
        'lb_kiro_irai_cd
        '
        Me.lb_kiro_irai_cd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb_kiro_irai_cd.Dock = System.Windows.Forms.DockStyle.Left
        Me.lb_kiro_irai_cd.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lb_kiro_irai_cd.Location = New System.Drawing.Point(392, 0)
        Me.lb_kiro_irai_cd.Name = "lb_kiro_irai_cd"
        Me.lb_kiro_irai_cd.Size = New System.Drawing.Size(100, 32)
        Me.lb_kiro_irai_cd.TabIndex = 2
        Me.lb_kiro_irai_cd.Visible = False
        '
        'lb_kiro_irai_name
        '
        Me.lb_kiro_irai_name.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb_kiro_irai_name.Dock = System.Windows.Forms.DockStyle.Left
        Me.lb_kiro_irai_name.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lb_kiro_irai_name.Location = New System.Drawing.Point(64, 0)
        Me.lb_kiro_irai_name.Name = "lb_kiro_irai_name"
        Me.lb_kiro_irai_name.Size = New System.Drawing.Size(328, 32)
        Me.lb_kiro_irai_name.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 32)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "依頼主："
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'w_main
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1008, 746)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel5)
        Me.Name = "w_main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "かんたん宅配管理"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel12.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        Me.Panel14.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel16.ResumeLayout(False)
        Me.Panel18.ResumeLayout(False)
        Me.Panel17.ResumeLayout(False)
        Me.Panel23.ResumeLayout(False)
        Me.Panel25.ResumeLayout(False)
        Me.Panel27.ResumeLayout(False)
        Me.Panel20.ResumeLayout(False)
        Me.Panel19.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

#Region " Windows フォーム デザイナによって生成されたコード "

#End Region

End Class
