Partial Class w_cust_siborikomi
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rb_name As System.Windows.Forms.RadioButton
    Friend WithEvents rb_tel As System.Windows.Forms.RadioButton
    Friend WithEvents rb_kana As System.Windows.Forms.RadioButton
    Friend WithEvents rb_address As System.Windows.Forms.RadioButton
    Friend WithEvents tx_value As System.Windows.Forms.TextBox
    Friend WithEvents cb_ok As System.Windows.Forms.Button
    Friend WithEvents cb_cancel As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents rb_minyukin As System.Windows.Forms.RadioButton
    Friend WithEvents rb_mihasou As System.Windows.Forms.RadioButton
    Friend WithEvents rb_todoke As System.Windows.Forms.RadioButton
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.rb_name = New System.Windows.Forms.RadioButton()
        Me.rb_tel = New System.Windows.Forms.RadioButton()
        Me.rb_kana = New System.Windows.Forms.RadioButton()
        Me.rb_address = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.tx_value = New System.Windows.Forms.TextBox()
        Me.cb_ok = New System.Windows.Forms.Button()
        Me.cb_cancel = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.rb_minyukin = New System.Windows.Forms.RadioButton()
        Me.rb_mihasou = New System.Windows.Forms.RadioButton()
        Me.rb_todoke = New System.Windows.Forms.RadioButton()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'rb_name
        '
        Me.rb_name.Checked = True
        Me.rb_name.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb_name.Location = New System.Drawing.Point(16, 32)
        Me.rb_name.Name = "rb_name"
        Me.rb_name.Size = New System.Drawing.Size(96, 24)
        Me.rb_name.TabIndex = 0
        Me.rb_name.TabStop = True
        Me.rb_name.Text = "氏名"
        '
        'rb_tel
        '
        Me.rb_tel.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb_tel.Location = New System.Drawing.Point(112, 32)
        Me.rb_tel.Name = "rb_tel"
        Me.rb_tel.Size = New System.Drawing.Size(96, 24)
        Me.rb_tel.TabIndex = 1
        Me.rb_tel.Text = "TEL"
        '
        'rb_kana
        '
        Me.rb_kana.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb_kana.Location = New System.Drawing.Point(208, 32)
        Me.rb_kana.Name = "rb_kana"
        Me.rb_kana.Size = New System.Drawing.Size(96, 24)
        Me.rb_kana.TabIndex = 2
        Me.rb_kana.Text = "フリガナ"
        '
        'rb_address
        '
        Me.rb_address.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb_address.Location = New System.Drawing.Point(304, 32)
        Me.rb_address.Name = "rb_address"
        Me.rb_address.Size = New System.Drawing.Size(96, 24)
        Me.rb_address.TabIndex = 3
        Me.rb_address.Text = "住所"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rb_name)
        Me.GroupBox1.Controls.Add(Me.rb_tel)
        Me.GroupBox1.Controls.Add(Me.rb_kana)
        Me.GroupBox1.Controls.Add(Me.rb_address)
        Me.GroupBox1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(16, 56)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(416, 104)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "届け先絞込"
        '
        'tx_value
        '
        Me.tx_value.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tx_value.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tx_value.Location = New System.Drawing.Point(32, 120)
        Me.tx_value.Name = "tx_value"
        Me.tx_value.Size = New System.Drawing.Size(384, 23)
        Me.tx_value.TabIndex = 5
        Me.tx_value.Text = ""
        '
        'cb_ok
        '
        Me.cb_ok.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_ok.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_ok.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_ok.Location = New System.Drawing.Point(96, 176)
        Me.cb_ok.Name = "cb_ok"
        Me.cb_ok.Size = New System.Drawing.Size(88, 40)
        Me.cb_ok.TabIndex = 6
        Me.cb_ok.Text = "検索"
        '
        'cb_cancel
        '
        Me.cb_cancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_cancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_cancel.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_cancel.Location = New System.Drawing.Point(256, 176)
        Me.cb_cancel.Name = "cb_cancel"
        Me.cb_cancel.Size = New System.Drawing.Size(88, 40)
        Me.cb_cancel.TabIndex = 7
        Me.cb_cancel.Text = "ｷｬﾝｾﾙ"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.rb_minyukin)
        Me.Panel1.Controls.Add(Me.rb_mihasou)
        Me.Panel1.Controls.Add(Me.rb_todoke)
        Me.Panel1.Location = New System.Drawing.Point(32, 16)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(400, 32)
        Me.Panel1.TabIndex = 12
        '
        'rb_minyukin
        '
        Me.rb_minyukin.Dock = System.Windows.Forms.DockStyle.Left
        Me.rb_minyukin.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb_minyukin.Location = New System.Drawing.Point(192, 0)
        Me.rb_minyukin.Name = "rb_minyukin"
        Me.rb_minyukin.Size = New System.Drawing.Size(96, 32)
        Me.rb_minyukin.TabIndex = 15
        Me.rb_minyukin.Text = "未入金"
        '
        'rb_mihasou
        '
        Me.rb_mihasou.Dock = System.Windows.Forms.DockStyle.Left
        Me.rb_mihasou.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb_mihasou.Location = New System.Drawing.Point(96, 0)
        Me.rb_mihasou.Name = "rb_mihasou"
        Me.rb_mihasou.Size = New System.Drawing.Size(96, 32)
        Me.rb_mihasou.TabIndex = 14
        Me.rb_mihasou.Text = "未発送"
        '
        'rb_todoke
        '
        Me.rb_todoke.Dock = System.Windows.Forms.DockStyle.Left
        Me.rb_todoke.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb_todoke.Location = New System.Drawing.Point(0, 0)
        Me.rb_todoke.Name = "rb_todoke"
        Me.rb_todoke.Size = New System.Drawing.Size(96, 32)
        Me.rb_todoke.TabIndex = 13
        Me.rb_todoke.Text = "届け先"
        '
        'w_cust_siborikomi
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.Color.Lavender
        Me.ClientSize = New System.Drawing.Size(448, 232)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.cb_cancel)
        Me.Controls.Add(Me.cb_ok)
        Me.Controls.Add(Me.tx_value)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "w_cust_siborikomi"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "追加絞込"
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
