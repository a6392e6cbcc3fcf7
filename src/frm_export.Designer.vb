<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_export
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents cb_export As System.Windows.Forms.Button
    Friend WithEvents cb_close As System.Windows.Forms.Button
    Friend WithEvents dw_1 As Sybase.DataWindow.DataWindowControl
    Friend WithEvents sfd_save As System.Windows.Forms.SaveFileDialog
    Friend WithEvents cb_save As System.Windows.Forms.Button
    Friend WithEvents fp_export As System.Windows.Forms.DataGrid

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Private components As System.ComponentModel.IContainer

    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使用して変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.dw_1 = New Sybase.DataWindow.DataWindowControl
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.cb_save = New System.Windows.Forms.Button
        Me.cb_close = New System.Windows.Forms.Button
        Me.cb_export = New System.Windows.Forms.Button
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.fp_export = New System.Windows.Forms.DataGrid
        Me.sfd_save = New System.Windows.Forms.SaveFileDialog
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.fp_export, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.dw_1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(304, 266)
        Me.Panel1.TabIndex = 0
        '
        'dw_1
        '
        Me.dw_1.DataWindowObject = "dw_m_export"
        Me.dw_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dw_1.LibraryList = "cmn.pbl"
        Me.dw_1.Location = New System.Drawing.Point(0, 0)
        Me.dw_1.Name = "dw_1"
        Me.dw_1.ScrollBars = Sybase.DataWindow.DataWindowScrollBars.VerticalHorizontal
        Me.dw_1.Size = New System.Drawing.Size(304, 266)
        Me.dw_1.TabIndex = 0
        Me.dw_1.Text = "DataWindowControl1"
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(304, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(8, 266)
        Me.Splitter1.TabIndex = 1
        Me.Splitter1.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Lavender
        Me.Panel2.Controls.Add(Me.cb_save)
        Me.Panel2.Controls.Add(Me.cb_close)
        Me.Panel2.Controls.Add(Me.cb_export)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(312, 218)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(368, 48)
        Me.Panel2.TabIndex = 2
        '
        'cb_save
        '
        Me.cb_save.BackColor = System.Drawing.Color.SkyBlue
        Me.cb_save.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_save.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_save.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_save.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_save.Location = New System.Drawing.Point(120, 0)
        Me.cb_save.Name = "cb_save"
        Me.cb_save.Size = New System.Drawing.Size(120, 48)
        Me.cb_save.TabIndex = 2
        Me.cb_save.Text = "保存"
        '
        'cb_close
        '
        Me.cb_close.BackColor = System.Drawing.Color.SkyBlue
        Me.cb_close.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_close.Dock = System.Windows.Forms.DockStyle.Right
        Me.cb_close.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_close.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_close.Location = New System.Drawing.Point(248, 0)
        Me.cb_close.Name = "cb_close"
        Me.cb_close.Size = New System.Drawing.Size(120, 48)
        Me.cb_close.TabIndex = 1
        Me.cb_close.Text = "閉じる"
        '
        'cb_export
        '
        Me.cb_export.BackColor = System.Drawing.Color.SkyBlue
        Me.cb_export.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_export.Dock = System.Windows.Forms.DockStyle.Left
        Me.cb_export.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_export.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_export.Location = New System.Drawing.Point(0, 0)
        Me.cb_export.Name = "cb_export"
        Me.cb_export.Size = New System.Drawing.Size(120, 48)
        Me.cb_export.TabIndex = 0
        Me.cb_export.Text = "表示"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.fp_export)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(312, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(368, 218)
        Me.Panel3.TabIndex = 3
        '
        'fp_export
        '
        Me.fp_export.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.fp_export.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fp_export.BackgroundColor = System.Drawing.Color.LightGray
        Me.fp_export.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.fp_export.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.fp_export.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.fp_export.DataMember = ""
        Me.fp_export.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fp_export.FlatMode = True
        Me.fp_export.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.fp_export.ForeColor = System.Drawing.Color.MidnightBlue
        Me.fp_export.GridLineColor = System.Drawing.Color.Gainsboro
        Me.fp_export.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.fp_export.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.fp_export.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.fp_export.LinkColor = System.Drawing.Color.Teal
        Me.fp_export.Location = New System.Drawing.Point(0, 0)
        Me.fp_export.Name = "fp_export"
        Me.fp_export.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.fp_export.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.fp_export.ReadOnly = True
        Me.fp_export.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.fp_export.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.fp_export.Size = New System.Drawing.Size(368, 218)
        Me.fp_export.TabIndex = 0
        '
        'sfd_save
        '
        Me.sfd_save.DefaultExt = "CSV"
        Me.sfd_save.Filter = "CSVファイル|*.CSV"
        Me.sfd_save.InitialDirectory = "C:"
        Me.sfd_save.Title = "ファイルの保存"
        '
        'frm_export
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(680, 266)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frm_export"
        Me.Text = "エクセル出力"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.fp_export, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
