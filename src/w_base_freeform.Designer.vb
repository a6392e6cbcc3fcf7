Option Strict Off
Option Explicit On
Partial Class w_base_freeform
#Region "Windows フォーム デザイナで生成されたコード "

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cb_lookup = New System.Windows.Forms.Button()
        Me.cb_query = New System.Windows.Forms.Button()
        Me.cb_close = New System.Windows.Forms.Button()
        Me.cb_delete = New System.Windows.Forms.Button()
        Me.cb_update = New System.Windows.Forms.Button()
        Me.cb_new = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.dw_1 = New Sybase.DataWindow.DataWindowControl()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Lavender
        Me.Panel1.Controls.Add(Me.cb_lookup)
        Me.Panel1.Controls.Add(Me.cb_query)
        Me.Panel1.Controls.Add(Me.cb_close)
        Me.Panel1.Controls.Add(Me.cb_delete)
        Me.Panel1.Controls.Add(Me.cb_update)
        Me.Panel1.Controls.Add(Me.cb_new)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(752, 48)
        Me.Panel1.TabIndex = 0
        '
        'cb_lookup
        '
        Me.cb_lookup.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.cb_lookup.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_lookup.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_lookup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_lookup.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_lookup.Location = New System.Drawing.Point(480, 0)
        Me.cb_lookup.Name = "cb_lookup"
        Me.cb_lookup.Size = New System.Drawing.Size(120, 48)
        Me.cb_lookup.TabIndex = 7
        Me.cb_lookup.Text = "F7:検索"
        '
        'cb_query
        '
        Me.cb_query.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.cb_query.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_query.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_query.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_query.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_query.Location = New System.Drawing.Point(360, 0)
        Me.cb_query.Name = "cb_query"
        Me.cb_query.Size = New System.Drawing.Size(120, 48)
        Me.cb_query.TabIndex = 5
        Me.cb_query.Text = "F5:既存開く"
        '
        'cb_close
        '
        Me.cb_close.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.cb_close.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_close.Dock = System.Windows.Forms.DockStyle.Right
        Me.cb_close.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_close.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_close.Location = New System.Drawing.Point(632, 0)
        Me.cb_close.Name = "cb_close"
        Me.cb_close.Size = New System.Drawing.Size(120, 48)
        Me.cb_close.TabIndex = 4
        Me.cb_close.Text = "F6:閉じる"
        '
        'cb_delete
        '
        Me.cb_delete.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.cb_delete.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_delete.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_delete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_delete.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_delete.Location = New System.Drawing.Point(240, 0)
        Me.cb_delete.Name = "cb_delete"
        Me.cb_delete.Size = New System.Drawing.Size(120, 48)
        Me.cb_delete.TabIndex = 3
        Me.cb_delete.Text = "F4:削除"
        '
        'cb_update
        '
        Me.cb_update.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.cb_update.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_update.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_update.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_update.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_update.Location = New System.Drawing.Point(120, 0)
        Me.cb_update.Name = "cb_update"
        Me.cb_update.Size = New System.Drawing.Size(120, 48)
        Me.cb_update.TabIndex = 2
        Me.cb_update.Text = "F2:登録"
        '
        'cb_new
        '
        Me.cb_new.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.cb_new.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_new.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_new.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_new.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_new.Location = New System.Drawing.Point(0, 0)
        Me.cb_new.Name = "cb_new"
        Me.cb_new.Size = New System.Drawing.Size(120, 48)
        Me.cb_new.TabIndex = 6
        Me.cb_new.Text = "F1:新規"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.dw_1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 48)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(752, 270)
        Me.Panel2.TabIndex = 1
        '
        'dw_1
        '
        Me.dw_1.DataWindowObject = ""
        Me.dw_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dw_1.LibraryList = ""
        Me.dw_1.Location = New System.Drawing.Point(0, 0)
        Me.dw_1.Name = "dw_1"
        Me.dw_1.Size = New System.Drawing.Size(752, 270)
        Me.dw_1.TabIndex = 0
        Me.dw_1.Text = "DataWindowControl1"
        '
        'w_base_freeform
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(752, 318)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.KeyPreview = True
        Me.Name = "w_base_freeform"
        Me.Text = "w_base_freeform"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents cb_delete As System.Windows.Forms.Button
    Public WithEvents cb_update As System.Windows.Forms.Button
    Public WithEvents cb_close As System.Windows.Forms.Button
    Public WithEvents cb_query As System.Windows.Forms.Button
    Public WithEvents Panel2 As System.Windows.Forms.Panel
    Protected Friend WithEvents dw_1 As Sybase.DataWindow.DataWindowControl
    Friend WithEvents cb_new As System.Windows.Forms.Button
    Friend WithEvents cb_lookup As System.Windows.Forms.Button
#End Region
End Class
