Option Strict On
Option Explicit On

Partial Class w_print_start
    Inherits System.Windows.Forms.Form

    'フォームはコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cb_ok As System.Windows.Forms.Button
    Friend WithEvents cb_cancel As System.Windows.Forms.Button
    Friend WithEvents rb1 As System.Windows.Forms.RadioButton
    Friend WithEvents rb2 As System.Windows.Forms.RadioButton
    Friend WithEvents rb3 As System.Windows.Forms.RadioButton
    Friend WithEvents rb4 As System.Windows.Forms.RadioButton
    Friend WithEvents rb5 As System.Windows.Forms.RadioButton
    Friend WithEvents rb6 As System.Windows.Forms.RadioButton
    Friend WithEvents rb7 As System.Windows.Forms.RadioButton
    Friend WithEvents rb8 As System.Windows.Forms.RadioButton
    Friend WithEvents rb9 As System.Windows.Forms.RadioButton
    Friend WithEvents rb10 As System.Windows.Forms.RadioButton
    Friend WithEvents rb11 As System.Windows.Forms.RadioButton
    Friend WithEvents rb12 As System.Windows.Forms.RadioButton
    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.rb1 = New System.Windows.Forms.RadioButton
        Me.rb2 = New System.Windows.Forms.RadioButton
        Me.rb3 = New System.Windows.Forms.RadioButton
        Me.rb4 = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cb_ok = New System.Windows.Forms.Button
        Me.cb_cancel = New System.Windows.Forms.Button
        Me.rb5 = New System.Windows.Forms.RadioButton
        Me.rb6 = New System.Windows.Forms.RadioButton
        Me.rb7 = New System.Windows.Forms.RadioButton
        Me.rb8 = New System.Windows.Forms.RadioButton
        Me.rb9 = New System.Windows.Forms.RadioButton
        Me.rb10 = New System.Windows.Forms.RadioButton
        Me.rb11 = New System.Windows.Forms.RadioButton
        Me.rb12 = New System.Windows.Forms.RadioButton
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'rb1
        '
        Me.rb1.Checked = True
        Me.rb1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb1.Location = New System.Drawing.Point(48, 32)
        Me.rb1.Name = "rb1"
        Me.rb1.Size = New System.Drawing.Size(40, 24)
        Me.rb1.TabIndex = 0
        Me.rb1.TabStop = True
        Me.rb1.Text = "1"
        '
        'rb2
        '
        Me.rb2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb2.Location = New System.Drawing.Point(152, 32)
        Me.rb2.Name = "rb2"
        Me.rb2.Size = New System.Drawing.Size(40, 24)
        Me.rb2.TabIndex = 1
        Me.rb2.Text = "2"
        '
        'rb3
        '
        Me.rb3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb3.Location = New System.Drawing.Point(48, 64)
        Me.rb3.Name = "rb3"
        Me.rb3.Size = New System.Drawing.Size(40, 24)
        Me.rb3.TabIndex = 2
        Me.rb3.Text = "3"
        '
        'rb4
        '
        Me.rb4.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb4.Location = New System.Drawing.Point(152, 64)
        Me.rb4.Name = "rb4"
        Me.rb4.Size = New System.Drawing.Size(40, 24)
        Me.rb4.TabIndex = 3
        Me.rb4.Text = "4"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rb12)
        Me.GroupBox1.Controls.Add(Me.rb11)
        Me.GroupBox1.Controls.Add(Me.rb10)
        Me.GroupBox1.Controls.Add(Me.rb9)
        Me.GroupBox1.Controls.Add(Me.rb8)
        Me.GroupBox1.Controls.Add(Me.rb7)
        Me.GroupBox1.Controls.Add(Me.rb6)
        Me.GroupBox1.Controls.Add(Me.rb5)
        Me.GroupBox1.Controls.Add(Me.rb1)
        Me.GroupBox1.Controls.Add(Me.rb2)
        Me.GroupBox1.Controls.Add(Me.rb3)
        Me.GroupBox1.Controls.Add(Me.rb4)
        Me.GroupBox1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(24, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(240, 232)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "印字開始位置を指定してください"
        '
        'cb_ok
        '
        Me.cb_ok.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_ok.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cb_ok.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_ok.Location = New System.Drawing.Point(40, 272)
        Me.cb_ok.Name = "cb_ok"
        Me.cb_ok.Size = New System.Drawing.Size(88, 40)
        Me.cb_ok.TabIndex = 6
        Me.cb_ok.Text = "OK"
        '
        'cb_cancel
        '
        Me.cb_cancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_cancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cb_cancel.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_cancel.Location = New System.Drawing.Point(160, 272)
        Me.cb_cancel.Name = "cb_cancel"
        Me.cb_cancel.Size = New System.Drawing.Size(88, 40)
        Me.cb_cancel.TabIndex = 7
        Me.cb_cancel.Text = "ｷｬﾝｾﾙ"
        '
        'rb5
        '
        Me.rb5.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb5.Location = New System.Drawing.Point(48, 96)
        Me.rb5.Name = "rb5"
        Me.rb5.Size = New System.Drawing.Size(40, 24)
        Me.rb5.TabIndex = 4
        Me.rb5.Text = "5"
        '
        'rb6
        '
        Me.rb6.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb6.Location = New System.Drawing.Point(152, 96)
        Me.rb6.Name = "rb6"
        Me.rb6.Size = New System.Drawing.Size(40, 24)
        Me.rb6.TabIndex = 5
        Me.rb6.Text = "6"
        '
        'rb7
        '
        Me.rb7.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb7.Location = New System.Drawing.Point(48, 128)
        Me.rb7.Name = "rb7"
        Me.rb7.Size = New System.Drawing.Size(40, 24)
        Me.rb7.TabIndex = 6
        Me.rb7.Text = "7"
        '
        'rb8
        '
        Me.rb8.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb8.Location = New System.Drawing.Point(152, 128)
        Me.rb8.Name = "rb8"
        Me.rb8.Size = New System.Drawing.Size(40, 24)
        Me.rb8.TabIndex = 7
        Me.rb8.Text = "8"
        '
        'rb9
        '
        Me.rb9.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb9.Location = New System.Drawing.Point(48, 160)
        Me.rb9.Name = "rb9"
        Me.rb9.Size = New System.Drawing.Size(40, 24)
        Me.rb9.TabIndex = 8
        Me.rb9.Text = "9"
        '
        'rb10
        '
        Me.rb10.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb10.Location = New System.Drawing.Point(152, 160)
        Me.rb10.Name = "rb10"
        Me.rb10.Size = New System.Drawing.Size(40, 24)
        Me.rb10.TabIndex = 9
        Me.rb10.Text = "10"
        '
        'rb11
        '
        Me.rb11.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb11.Location = New System.Drawing.Point(48, 192)
        Me.rb11.Name = "rb11"
        Me.rb11.Size = New System.Drawing.Size(40, 24)
        Me.rb11.TabIndex = 10
        Me.rb11.Text = "11"
        '
        'rb12
        '
        Me.rb12.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rb12.Location = New System.Drawing.Point(152, 192)
        Me.rb12.Name = "rb12"
        Me.rb12.Size = New System.Drawing.Size(40, 24)
        Me.rb12.TabIndex = 11
        Me.rb12.Text = "12"
        '
        'w_print_start
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.Color.Lavender
        Me.ClientSize = New System.Drawing.Size(290, 328)
        Me.ControlBox = False
        Me.Controls.Add(Me.cb_cancel)
        Me.Controls.Add(Me.cb_ok)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "w_print_start"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "印字位置指定"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
