<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class w_syukei
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cb_query As System.Windows.Forms.Button
    Friend WithEvents dt_e As System.Windows.Forms.DateTimePicker
    Friend WithEvents dt_s As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents rb_irai_all As System.Windows.Forms.RadioButton
    Friend WithEvents rb_irai_name As System.Windows.Forms.RadioButton
    Friend WithEvents rb_irai_tel As System.Windows.Forms.RadioButton
    Friend WithEvents rb_irai_kana As System.Windows.Forms.RadioButton
    Friend WithEvents rb_irai_add As System.Windows.Forms.RadioButton
    Friend WithEvents rb_irai_tyukai As System.Windows.Forms.RadioButton
    Friend WithEvents rb_irai_memo As System.Windows.Forms.RadioButton
    Friend WithEvents txt_iraival As System.Windows.Forms.TextBox
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents dw_2 As Sybase.DataWindow.DataWindowControl
    Friend WithEvents cb_irai_50 As System.Windows.Forms.Button

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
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
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.dw_2 = New Sybase.DataWindow.DataWindowControl
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.cb_irai_50 = New System.Windows.Forms.Button
        Me.txt_iraival = New System.Windows.Forms.TextBox
        Me.rb_irai_memo = New System.Windows.Forms.RadioButton
        Me.rb_irai_tyukai = New System.Windows.Forms.RadioButton
        Me.rb_irai_add = New System.Windows.Forms.RadioButton
        Me.rb_irai_kana = New System.Windows.Forms.RadioButton
        Me.rb_irai_tel = New System.Windows.Forms.RadioButton
        Me.rb_irai_name = New System.Windows.Forms.RadioButton
        Me.rb_irai_all = New System.Windows.Forms.RadioButton
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.RadioButton5 = New System.Windows.Forms.RadioButton
        Me.RadioButton4 = New System.Windows.Forms.RadioButton
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.cb_query = New System.Windows.Forms.Button
        Me.dt_e = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.dt_s = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel6.SuspendLayout()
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
        Me.Panel1.Controls.Add(Me.cb_preview)
        Me.Panel1.Controls.Add(Me.cb_zoom)
        Me.Panel1.Controls.Add(Me.cb_print)
        Me.Panel1.Controls.Add(Me.cb_close)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(968, 48)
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
        Me.cb_print.Location = New System.Drawing.Point(792, 0)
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
        Me.cb_close.Location = New System.Drawing.Point(880, 0)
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
        Me.Panel2.Size = New System.Drawing.Size(968, 422)
        Me.Panel2.TabIndex = 1
        '
        'dw_1
        '
        Me.dw_1.DataWindowObject = ""
        Me.dw_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dw_1.LibraryList = ""
        Me.dw_1.Location = New System.Drawing.Point(0, 112)
        Me.dw_1.Name = "dw_1"
        Me.dw_1.ScrollBars = Sybase.DataWindow.DataWindowScrollBars.HorizontalAndVertical
        Me.dw_1.Size = New System.Drawing.Size(968, 310)
        Me.dw_1.TabIndex = 0
        Me.dw_1.Text = "発送日"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Lavender
        Me.Panel3.Controls.Add(Me.Panel7)
        Me.Panel3.Controls.Add(Me.Panel6)
        Me.Panel3.Controls.Add(Me.Panel5)
        Me.Panel3.Controls.Add(Me.cb_query)
        Me.Panel3.Controls.Add(Me.dt_e)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.dt_s)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(968, 112)
        Me.Panel3.TabIndex = 2
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.dw_2)
        Me.Panel7.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Panel7.Location = New System.Drawing.Point(16, 80)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(584, 32)
        Me.Panel7.TabIndex = 14
        '
        'dw_2
        '
        Me.dw_2.BorderStyle = Sybase.DataWindow.DataWindowBorderStyle.None
        Me.dw_2.DataWindowObject = "d_search_syukei_syohin"
        Me.dw_2.Dock = System.Windows.Forms.DockStyle.Left
        Me.dw_2.LibraryList = "list.pbl"
        Me.dw_2.Location = New System.Drawing.Point(0, 0)
        Me.dw_2.Name = "dw_2"
        Me.dw_2.Size = New System.Drawing.Size(544, 32)
        Me.dw_2.TabIndex = 0
        Me.dw_2.Text = "DataWindowControl1"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.cb_irai_50)
        Me.Panel6.Controls.Add(Me.txt_iraival)
        Me.Panel6.Controls.Add(Me.rb_irai_memo)
        Me.Panel6.Controls.Add(Me.rb_irai_tyukai)
        Me.Panel6.Controls.Add(Me.rb_irai_add)
        Me.Panel6.Controls.Add(Me.rb_irai_kana)
        Me.Panel6.Controls.Add(Me.rb_irai_tel)
        Me.Panel6.Controls.Add(Me.rb_irai_name)
        Me.Panel6.Controls.Add(Me.rb_irai_all)
        Me.Panel6.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Panel6.Location = New System.Drawing.Point(16, 64)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(928, 32)
        Me.Panel6.TabIndex = 13
        '
        'cb_irai_50
        '
        Me.cb_irai_50.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_irai_50.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_irai_50.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_irai_50.Location = New System.Drawing.Point(816, 0)
        Me.cb_irai_50.Name = "cb_irai_50"
        Me.cb_irai_50.Size = New System.Drawing.Size(72, 32)
        Me.cb_irai_50.TabIndex = 8
        Me.cb_irai_50.Text = "50音"
        '
        'txt_iraival
        '
        Me.txt_iraival.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_iraival.Dock = System.Windows.Forms.DockStyle.Left
        Me.txt_iraival.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt_iraival.Location = New System.Drawing.Point(560, 0)
        Me.txt_iraival.Name = "txt_iraival"
        Me.txt_iraival.Size = New System.Drawing.Size(256, 31)
        Me.txt_iraival.TabIndex = 7
        Me.txt_iraival.Text = ""
        '
        'rb_irai_memo
        '
        Me.rb_irai_memo.Dock = System.Windows.Forms.DockStyle.Left
        Me.rb_irai_memo.Location = New System.Drawing.Point(480, 0)
        Me.rb_irai_memo.Name = "rb_irai_memo"
        Me.rb_irai_memo.Size = New System.Drawing.Size(80, 32)
        Me.rb_irai_memo.TabIndex = 6
        Me.rb_irai_memo.Text = "メモ"
        '
        'rb_irai_tyukai
        '
        Me.rb_irai_tyukai.Dock = System.Windows.Forms.DockStyle.Left
        Me.rb_irai_tyukai.Location = New System.Drawing.Point(400, 0)
        Me.rb_irai_tyukai.Name = "rb_irai_tyukai"
        Me.rb_irai_tyukai.Size = New System.Drawing.Size(80, 32)
        Me.rb_irai_tyukai.TabIndex = 5
        Me.rb_irai_tyukai.Text = "仲介者"
        '
        'rb_irai_add
        '
        Me.rb_irai_add.Dock = System.Windows.Forms.DockStyle.Left
        Me.rb_irai_add.Location = New System.Drawing.Point(320, 0)
        Me.rb_irai_add.Name = "rb_irai_add"
        Me.rb_irai_add.Size = New System.Drawing.Size(80, 32)
        Me.rb_irai_add.TabIndex = 4
        Me.rb_irai_add.Text = "住所"
        '
        'rb_irai_kana
        '
        Me.rb_irai_kana.Dock = System.Windows.Forms.DockStyle.Left
        Me.rb_irai_kana.Location = New System.Drawing.Point(240, 0)
        Me.rb_irai_kana.Name = "rb_irai_kana"
        Me.rb_irai_kana.Size = New System.Drawing.Size(80, 32)
        Me.rb_irai_kana.TabIndex = 3
        Me.rb_irai_kana.Text = "フリガナ"
        '
        'rb_irai_tel
        '
        Me.rb_irai_tel.Dock = System.Windows.Forms.DockStyle.Left
        Me.rb_irai_tel.Location = New System.Drawing.Point(160, 0)
        Me.rb_irai_tel.Name = "rb_irai_tel"
        Me.rb_irai_tel.Size = New System.Drawing.Size(80, 32)
        Me.rb_irai_tel.TabIndex = 2
        Me.rb_irai_tel.Text = "TEL"
        '
        'rb_irai_name
        '
        Me.rb_irai_name.Dock = System.Windows.Forms.DockStyle.Left
        Me.rb_irai_name.Location = New System.Drawing.Point(80, 0)
        Me.rb_irai_name.Name = "rb_irai_name"
        Me.rb_irai_name.Size = New System.Drawing.Size(80, 32)
        Me.rb_irai_name.TabIndex = 1
        Me.rb_irai_name.Text = "氏名"
        '
        'rb_irai_all
        '
        Me.rb_irai_all.Checked = True
        Me.rb_irai_all.Dock = System.Windows.Forms.DockStyle.Left
        Me.rb_irai_all.Location = New System.Drawing.Point(0, 0)
        Me.rb_irai_all.Name = "rb_irai_all"
        Me.rb_irai_all.Size = New System.Drawing.Size(80, 32)
        Me.rb_irai_all.TabIndex = 0
        Me.rb_irai_all.TabStop = True
        Me.rb_irai_all.Text = "全部"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.RadioButton5)
        Me.Panel5.Controls.Add(Me.RadioButton4)
        Me.Panel5.Controls.Add(Me.RadioButton3)
        Me.Panel5.Controls.Add(Me.RadioButton2)
        Me.Panel5.Controls.Add(Me.RadioButton1)
        Me.Panel5.Location = New System.Drawing.Point(16, 8)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(712, 24)
        Me.Panel5.TabIndex = 12
        '
        'RadioButton5
        '
        Me.RadioButton5.Dock = System.Windows.Forms.DockStyle.Left
        Me.RadioButton5.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RadioButton5.Location = New System.Drawing.Point(544, 0)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(136, 24)
        Me.RadioButton5.TabIndex = 4
        Me.RadioButton5.Text = "依頼主毎分類"
        '
        'RadioButton4
        '
        Me.RadioButton4.Dock = System.Windows.Forms.DockStyle.Left
        Me.RadioButton4.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RadioButton4.Location = New System.Drawing.Point(408, 0)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(136, 24)
        Me.RadioButton4.TabIndex = 3
        Me.RadioButton4.Text = "依頼主毎"
        '
        'RadioButton3
        '
        Me.RadioButton3.Dock = System.Windows.Forms.DockStyle.Left
        Me.RadioButton3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RadioButton3.Location = New System.Drawing.Point(272, 0)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(136, 24)
        Me.RadioButton3.TabIndex = 2
        Me.RadioButton3.Text = "商品明細"
        '
        'RadioButton2
        '
        Me.RadioButton2.Dock = System.Windows.Forms.DockStyle.Left
        Me.RadioButton2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RadioButton2.Location = New System.Drawing.Point(136, 0)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(136, 24)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.Text = "分類毎商品"
        '
        'RadioButton1
        '
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Dock = System.Windows.Forms.DockStyle.Left
        Me.RadioButton1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RadioButton1.Location = New System.Drawing.Point(0, 0)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(136, 24)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "分類"
        '
        'cb_query
        '
        Me.cb_query.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_query.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_query.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_query.Location = New System.Drawing.Point(448, 40)
        Me.cb_query.Name = "cb_query"
        Me.cb_query.Size = New System.Drawing.Size(80, 32)
        Me.cb_query.TabIndex = 11
        Me.cb_query.Text = "表示"
        '
        'dt_e
        '
        Me.dt_e.CalendarFont = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dt_e.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dt_e.Location = New System.Drawing.Point(288, 44)
        Me.dt_e.Name = "dt_e"
        Me.dt_e.Size = New System.Drawing.Size(144, 23)
        Me.dt_e.TabIndex = 10
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(252, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 16)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "～"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dt_s
        '
        Me.dt_s.CalendarFont = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dt_s.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dt_s.Location = New System.Drawing.Point(104, 44)
        Me.dt_s.Name = "dt_s"
        Me.dt_s.Size = New System.Drawing.Size(144, 23)
        Me.dt_s.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(32, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 32)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "発送日："
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'w_syukei
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(968, 470)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "w_syukei"
        Me.Text = "w_base_preview"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
