Partial Public Class w_syohin_clear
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

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Friend WithEvents cb_syohin As System.Windows.Forms.Button
    Friend WithEvents cb_clear As System.Windows.Forms.Button
    Friend WithEvents cb_cancel As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cb_syohin = New System.Windows.Forms.Button
        Me.cb_clear = New System.Windows.Forms.Button
        Me.cb_cancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'cb_syohin
        '
        Me.cb_syohin.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_syohin.Location = New System.Drawing.Point(8, 8)
        Me.cb_syohin.Name = "cb_syohin"
        Me.cb_syohin.Size = New System.Drawing.Size(80, 24)
        Me.cb_syohin.TabIndex = 0
        Me.cb_syohin.Text = "商品選択"
        '
        'cb_clear
        '
        Me.cb_clear.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_clear.Location = New System.Drawing.Point(104, 8)
        Me.cb_clear.Name = "cb_clear"
        Me.cb_clear.Size = New System.Drawing.Size(80, 24)
        Me.cb_clear.TabIndex = 1
        Me.cb_clear.Text = "クリア"
        '
        'cb_cancel
        '
        Me.cb_cancel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_cancel.Location = New System.Drawing.Point(200, 8)
        Me.cb_cancel.Name = "cb_cancel"
        Me.cb_cancel.Size = New System.Drawing.Size(80, 24)
        Me.cb_cancel.TabIndex = 2
        Me.cb_cancel.Text = "キャンセル"
        '
        'w_syohin_clear
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(290, 40)
        Me.Controls.Add(Me.cb_cancel)
        Me.Controls.Add(Me.cb_clear)
        Me.Controls.Add(Me.cb_syohin)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "w_syohin_clear"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
