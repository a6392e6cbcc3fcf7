<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class w_base_header_detail
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents cb_lookup As System.Windows.Forms.Button
    Public WithEvents cb_query As System.Windows.Forms.Button
    Public WithEvents cb_delete As System.Windows.Forms.Button
    Public WithEvents cb_update As System.Windows.Forms.Button
    Friend WithEvents cb_new As System.Windows.Forms.Button
    Friend WithEvents cb_detail_delete As System.Windows.Forms.Button
    Public WithEvents cb_close As System.Windows.Forms.Button
    Friend WithEvents dw_1 As Sybase.DataWindow.DataWindowControl
    Friend WithEvents dw_2 As Sybase.DataWindow.DataWindowControl
    Friend WithEvents cb_detail_add As System.Windows.Forms.Button
    Friend WithEvents cb_detail_insert As System.Windows.Forms.Button

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.dw_1 = New Sybase.DataWindow.DataWindowControl
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.dw_2 = New Sybase.DataWindow.DataWindowControl
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.cb_close = New System.Windows.Forms.Button
        Me.cb_detail_add = New System.Windows.Forms.Button
        Me.cb_detail_insert = New System.Windows.Forms.Button
        Me.cb_lookup = New System.Windows.Forms.Button
        Me.cb_query = New System.Windows.Forms.Button
        Me.cb_delete = New System.Windows.Forms.Button
        Me.cb_detail_delete = New System.Windows.Forms.Button
        Me.cb_update = New System.Windows.Forms.Button
        Me.cb_new = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.dw_1)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(840, 192)
        Me.Panel1.TabIndex = 0
        '
        'dw_1
        '
        Me.dw_1.DataWindowObject = ""
        Me.dw_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dw_1.LibraryList = ""
        Me.dw_1.Location = New System.Drawing.Point(0, 48)
        Me.dw_1.Name = "dw_1"
        Me.dw_1.Size = New System.Drawing.Size(840, 144)
        Me.dw_1.TabIndex = 0
        Me.dw_1.Text = "DataWindowControl1"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 192)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(840, 198)
        Me.Panel2.TabIndex = 1
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.dw_2)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(840, 198)
        Me.Panel4.TabIndex = 1
        '
        'dw_2
        '
        Me.dw_2.DataWindowObject = ""
        Me.dw_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dw_2.LibraryList = ""
        Me.dw_2.Location = New System.Drawing.Point(0, 0)
        Me.dw_2.Name = "dw_2"
        Me.dw_2.ScrollBars = Sybase.DataWindow.DataWindowScrollBars.Both
        Me.dw_2.Size = New System.Drawing.Size(840, 198)
        Me.dw_2.TabIndex = 0
        Me.dw_2.Text = "DataWindowControl2"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Lavender
        Me.Panel3.Controls.Add(Me.cb_close)
        Me.Panel3.Controls.Add(Me.cb_detail_add)
        Me.Panel3.Controls.Add(Me.cb_detail_insert)
        Me.Panel3.Controls.Add(Me.cb_lookup)
        Me.Panel3.Controls.Add(Me.cb_query)
        Me.Panel3.Controls.Add(Me.cb_delete)
        Me.Panel3.Controls.Add(Me.cb_detail_delete)
        Me.Panel3.Controls.Add(Me.cb_update)
        Me.Panel3.Controls.Add(Me.cb_new)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(840, 48)
        Me.Panel3.TabIndex = 0
        '
        'cb_close
        '
        Me.cb_close.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.cb_close.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_close.Dock = System.Windows.Forms.DockStyle.Right
        Me.cb_close.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_close.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_close.Location = New System.Drawing.Point(736, 0)
        Me.cb_close.Name = "cb_close"
        Me.cb_close.Size = New System.Drawing.Size(104, 48)
        Me.cb_close.TabIndex = 16
        Me.cb_close.Text = "F6:閉じる"
        '
        'cb_detail_add
        '
        Me.cb_detail_add.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.cb_detail_add.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_detail_add.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_detail_add.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_detail_add.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_detail_add.Location = New System.Drawing.Point(616, 0)
        Me.cb_detail_add.Name = "cb_detail_add"
        Me.cb_detail_add.Size = New System.Drawing.Size(88, 48)
        Me.cb_detail_add.TabIndex = 15
        Me.cb_detail_add.Text = "F12:行追加"
        '
        'cb_detail_insert
        '
        Me.cb_detail_insert.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.cb_detail_insert.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_detail_insert.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_detail_insert.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_detail_insert.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_detail_insert.Location = New System.Drawing.Point(528, 0)
        Me.cb_detail_insert.Name = "cb_detail_insert"
        Me.cb_detail_insert.Size = New System.Drawing.Size(88, 48)
        Me.cb_detail_insert.TabIndex = 14
        Me.cb_detail_insert.Text = "F11:行挿入"
        '
        'cb_lookup
        '
        Me.cb_lookup.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.cb_lookup.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_lookup.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_lookup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_lookup.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_lookup.Location = New System.Drawing.Point(440, 0)
        Me.cb_lookup.Name = "cb_lookup"
        Me.cb_lookup.Size = New System.Drawing.Size(88, 48)
        Me.cb_lookup.TabIndex = 12
        Me.cb_lookup.Text = "F7:検索"
        '
        'cb_query
        '
        Me.cb_query.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.cb_query.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_query.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_query.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_query.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_query.Location = New System.Drawing.Point(352, 0)
        Me.cb_query.Name = "cb_query"
        Me.cb_query.Size = New System.Drawing.Size(88, 48)
        Me.cb_query.TabIndex = 10
        Me.cb_query.Text = "F5:既存開く"
        '
        'cb_delete
        '
        Me.cb_delete.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.cb_delete.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_delete.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_delete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_delete.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_delete.Location = New System.Drawing.Point(264, 0)
        Me.cb_delete.Name = "cb_delete"
        Me.cb_delete.Size = New System.Drawing.Size(88, 48)
        Me.cb_delete.TabIndex = 9
        Me.cb_delete.Text = "F4:削除"
        '
        'cb_detail_delete
        '
        Me.cb_detail_delete.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.cb_detail_delete.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_detail_delete.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_detail_delete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_detail_delete.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_detail_delete.Location = New System.Drawing.Point(176, 0)
        Me.cb_detail_delete.Name = "cb_detail_delete"
        Me.cb_detail_delete.Size = New System.Drawing.Size(88, 48)
        Me.cb_detail_delete.TabIndex = 13
        Me.cb_detail_delete.Text = "F3:行削除"
        '
        'cb_update
        '
        Me.cb_update.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.cb_update.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_update.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_update.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_update.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_update.Location = New System.Drawing.Point(88, 0)
        Me.cb_update.Name = "cb_update"
        Me.cb_update.Size = New System.Drawing.Size(88, 48)
        Me.cb_update.TabIndex = 8
        Me.cb_update.Text = "F2:登録"
        '
        'cb_new
        '
        Me.cb_new.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.cb_new.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_new.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_new.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_new.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_new.Location = New System.Drawing.Point(0, 0)
        Me.cb_new.Name = "cb_new"
        Me.cb_new.Size = New System.Drawing.Size(88, 48)
        Me.cb_new.TabIndex = 11
        Me.cb_new.Text = "F1:新規"
        '
        'w_base_header_detail
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(840, 390)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "w_base_header_detail"
        Me.Text = "w_base_header_detail"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
