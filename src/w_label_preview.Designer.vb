Partial Class w_label_preview
Inherits System.Windows.Forms.Form

	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer

	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタは使用しないでください。
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents Panel2 As System.Windows.Forms.Panel
	Friend WithEvents cb_print As System.Windows.Forms.Button
	Friend WithEvents cb_zoom As System.Windows.Forms.Button
	Friend WithEvents cb_preview As System.Windows.Forms.Button
	Friend WithEvents cb_query As System.Windows.Forms.Button
	Friend WithEvents cb_close As System.Windows.Forms.Button
	Friend WithEvents dw_1 As Sybase.DataWindow.DataWindowControl
	Friend WithEvents cb_top As System.Windows.Forms.Button
	Friend WithEvents cb_front As System.Windows.Forms.Button
	Friend WithEvents cb_next As System.Windows.Forms.Button
	Friend WithEvents cb_last As System.Windows.Forms.Button
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cb_last = New System.Windows.Forms.Button
        Me.cb_next = New System.Windows.Forms.Button
        Me.cb_front = New System.Windows.Forms.Button
        Me.cb_top = New System.Windows.Forms.Button
        Me.cb_close = New System.Windows.Forms.Button
        Me.cb_query = New System.Windows.Forms.Button
        Me.cb_preview = New System.Windows.Forms.Button
        Me.cb_zoom = New System.Windows.Forms.Button
        Me.cb_print = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.dw_1 = New Sybase.DataWindow.DataWindowControl
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Lavender
        Me.Panel1.Controls.Add(Me.cb_last)
        Me.Panel1.Controls.Add(Me.cb_next)
        Me.Panel1.Controls.Add(Me.cb_front)
        Me.Panel1.Controls.Add(Me.cb_top)
        Me.Panel1.Controls.Add(Me.cb_query)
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
        Me.cb_last.Location = New System.Drawing.Point(528, 0)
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
        Me.cb_next.Location = New System.Drawing.Point(440, 0)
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
        Me.cb_front.Location = New System.Drawing.Point(352, 0)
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
        Me.cb_top.Location = New System.Drawing.Point(264, 0)
        Me.cb_top.Name = "cb_top"
        Me.cb_top.Size = New System.Drawing.Size(88, 48)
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
        Me.cb_close.Size = New System.Drawing.Size(88, 48)
        Me.cb_close.TabIndex = 4
        Me.cb_close.Text = "閉じる"
        '
        'cb_query
        '
        Me.cb_query.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.cb_query.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_query.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_query.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_query.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_query.Location = New System.Drawing.Point(176, 0)
        Me.cb_query.Name = "cb_query"
        Me.cb_query.Size = New System.Drawing.Size(88, 48)
        Me.cb_query.TabIndex = 3
        Me.cb_query.Text = "再検索"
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
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.dw_1)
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
        Me.dw_1.Location = New System.Drawing.Point(0, 0)
        Me.dw_1.Name = "dw_1"
        Me.dw_1.ScrollBars = Sybase.DataWindow.DataWindowScrollBars.FullVertical
        Me.dw_1.Size = New System.Drawing.Size(840, 422)
        Me.dw_1.TabIndex = 0
        Me.dw_1.Text = "DataWindowControl1"
        '
        'w_label_preview
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(840, 470)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "w_label_preview"
        Me.Text = "w_base_preview"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
