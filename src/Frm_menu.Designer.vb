Partial Public Class Frm_menu
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    '必要なデザイナ変数です。
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents cb_kokyaku_kanri As System.Windows.Forms.Button
    Friend WithEvents cb_irai_todoke_csv As System.Windows.Forms.Button
    Friend WithEvents cb_m_company As System.Windows.Forms.Button
    Friend WithEvents cb_m_syohin As System.Windows.Forms.Button
    Friend WithEvents cb_m_soryo As System.Windows.Forms.Button
    Friend WithEvents cb_m_denpyo As System.Windows.Forms.Button
    Friend WithEvents cb_list_syukei As System.Windows.Forms.Button
    Friend WithEvents cb_list_kaisyu As System.Windows.Forms.Button
    Friend WithEvents cb_list_meibo As System.Windows.Forms.Button
    Friend WithEvents cb_list_label As System.Windows.Forms.Button
    Friend WithEvents cb_web As System.Windows.Forms.Button
    Friend WithEvents cb_m_option As System.Windows.Forms.Button
    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Button2 = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.cb_kokyaku_kanri = New System.Windows.Forms.Button
        Me.cb_irai_todoke_csv = New System.Windows.Forms.Button
        Me.cb_m_company = New System.Windows.Forms.Button
        Me.cb_m_syohin = New System.Windows.Forms.Button
        Me.cb_m_soryo = New System.Windows.Forms.Button
        Me.cb_m_denpyo = New System.Windows.Forms.Button
        Me.cb_list_syukei = New System.Windows.Forms.Button
        Me.cb_list_kaisyu = New System.Windows.Forms.Button
        Me.cb_list_meibo = New System.Windows.Forms.Button
        Me.cb_list_label = New System.Windows.Forms.Button
        Me.cb_web = New System.Windows.Forms.Button
        Me.cb_m_option = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Lavender
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 470)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(912, 48)
        Me.Panel1.TabIndex = 1
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.Button2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button2.Location = New System.Drawing.Point(776, 0)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(136, 48)
        Me.Button2.TabIndex = 0
        Me.Button2.Text = "閉じる"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Lavender
        Me.Panel2.Controls.Add(Me.GroupBox4)
        Me.Panel2.Controls.Add(Me.GroupBox3)
        Me.Panel2.Controls.Add(Me.GroupBox2)
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(912, 470)
        Me.Panel2.TabIndex = 2
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cb_irai_todoke_csv)
        Me.GroupBox1.Controls.Add(Me.cb_kokyaku_kanri)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 168)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "顧客名簿管理"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cb_m_option)
        Me.GroupBox2.Controls.Add(Me.cb_m_denpyo)
        Me.GroupBox2.Controls.Add(Me.cb_m_soryo)
        Me.GroupBox2.Controls.Add(Me.cb_m_syohin)
        Me.GroupBox2.Controls.Add(Me.cb_m_company)
        Me.GroupBox2.Location = New System.Drawing.Point(232, 16)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(200, 360)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "マスタ管理"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cb_list_label)
        Me.GroupBox3.Controls.Add(Me.cb_list_meibo)
        Me.GroupBox3.Controls.Add(Me.cb_list_kaisyu)
        Me.GroupBox3.Controls.Add(Me.cb_list_syukei)
        Me.GroupBox3.Location = New System.Drawing.Point(448, 16)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(200, 296)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "帳票"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.cb_web)
        Me.GroupBox4.Location = New System.Drawing.Point(664, 16)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "その他"
        '
        'cb_kokyaku_kanri
        '
        Me.cb_kokyaku_kanri.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_kokyaku_kanri.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_kokyaku_kanri.Location = New System.Drawing.Point(16, 32)
        Me.cb_kokyaku_kanri.Name = "cb_kokyaku_kanri"
        Me.cb_kokyaku_kanri.Size = New System.Drawing.Size(168, 48)
        Me.cb_kokyaku_kanri.TabIndex = 0
        Me.cb_kokyaku_kanri.Text = "顧客名簿管理"
        '
        'cb_irai_todoke_csv
        '
        Me.cb_irai_todoke_csv.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_irai_todoke_csv.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_irai_todoke_csv.Location = New System.Drawing.Point(16, 96)
        Me.cb_irai_todoke_csv.Name = "cb_irai_todoke_csv"
        Me.cb_irai_todoke_csv.Size = New System.Drawing.Size(168, 48)
        Me.cb_irai_todoke_csv.TabIndex = 1
        Me.cb_irai_todoke_csv.Text = "依頼主届け先データ出力"
        '
        'cb_m_company
        '
        Me.cb_m_company.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_m_company.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_m_company.Location = New System.Drawing.Point(16, 32)
        Me.cb_m_company.Name = "cb_m_company"
        Me.cb_m_company.Size = New System.Drawing.Size(168, 48)
        Me.cb_m_company.TabIndex = 0
        Me.cb_m_company.Text = "宅配管理者"
        '
        'cb_m_syohin
        '
        Me.cb_m_syohin.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_m_syohin.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_m_syohin.Location = New System.Drawing.Point(16, 96)
        Me.cb_m_syohin.Name = "cb_m_syohin"
        Me.cb_m_syohin.Size = New System.Drawing.Size(168, 48)
        Me.cb_m_syohin.TabIndex = 1
        Me.cb_m_syohin.Text = "商品マスタ"
        '
        'cb_m_soryo
        '
        Me.cb_m_soryo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_m_soryo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_m_soryo.Location = New System.Drawing.Point(16, 160)
        Me.cb_m_soryo.Name = "cb_m_soryo"
        Me.cb_m_soryo.Size = New System.Drawing.Size(168, 48)
        Me.cb_m_soryo.TabIndex = 2
        Me.cb_m_soryo.Text = "送料マスタ"
        '
        'cb_m_denpyo
        '
        Me.cb_m_denpyo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_m_denpyo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_m_denpyo.Location = New System.Drawing.Point(16, 224)
        Me.cb_m_denpyo.Name = "cb_m_denpyo"
        Me.cb_m_denpyo.Size = New System.Drawing.Size(168, 48)
        Me.cb_m_denpyo.TabIndex = 3
        Me.cb_m_denpyo.Text = "宅配伝票設定マスタ"
        '
        'cb_list_syukei
        '
        Me.cb_list_syukei.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_list_syukei.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_list_syukei.Location = New System.Drawing.Point(16, 32)
        Me.cb_list_syukei.Name = "cb_list_syukei"
        Me.cb_list_syukei.Size = New System.Drawing.Size(168, 48)
        Me.cb_list_syukei.TabIndex = 0
        Me.cb_list_syukei.Text = "売上集計"
        '
        'cb_list_kaisyu
        '
        Me.cb_list_kaisyu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_list_kaisyu.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_list_kaisyu.Location = New System.Drawing.Point(16, 96)
        Me.cb_list_kaisyu.Name = "cb_list_kaisyu"
        Me.cb_list_kaisyu.Size = New System.Drawing.Size(168, 48)
        Me.cb_list_kaisyu.TabIndex = 1
        Me.cb_list_kaisyu.Text = "代金回収状況"
        '
        'cb_list_meibo
        '
        Me.cb_list_meibo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_list_meibo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_list_meibo.Location = New System.Drawing.Point(16, 160)
        Me.cb_list_meibo.Name = "cb_list_meibo"
        Me.cb_list_meibo.Size = New System.Drawing.Size(168, 48)
        Me.cb_list_meibo.TabIndex = 2
        Me.cb_list_meibo.Text = "依頼主届け先名簿"
        '
        'cb_list_label
        '
        Me.cb_list_label.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_list_label.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_list_label.Location = New System.Drawing.Point(16, 224)
        Me.cb_list_label.Name = "cb_list_label"
        Me.cb_list_label.Size = New System.Drawing.Size(168, 48)
        Me.cb_list_label.TabIndex = 3
        Me.cb_list_label.Text = "はがき・ラベル印刷"
        '
        'cb_web
        '
        Me.cb_web.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_web.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_web.Location = New System.Drawing.Point(16, 32)
        Me.cb_web.Name = "cb_web"
        Me.cb_web.Size = New System.Drawing.Size(168, 48)
        Me.cb_web.TabIndex = 0
        Me.cb_web.Text = "宅配伝票参照"
        '
        'cb_m_option
        '
        Me.cb_m_option.BackColor = System.Drawing.Color.Lavender
        Me.cb_m_option.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_m_option.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_m_option.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_m_option.Location = New System.Drawing.Point(16, 288)
        Me.cb_m_option.Name = "cb_m_option"
        Me.cb_m_option.Size = New System.Drawing.Size(168, 48)
        Me.cb_m_option.TabIndex = 4
        Me.cb_m_option.Text = "オプション"
        '
        'Frm_menu
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.Color.Lavender
        Me.ClientSize = New System.Drawing.Size(912, 518)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Frm_menu"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "メニュー"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
