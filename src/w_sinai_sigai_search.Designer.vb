<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class w_sinai_sigai_search
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents sle_tel As System.Windows.Forms.TextBox
    Friend WithEvents cb_search As System.Windows.Forms.Button
    Friend WithEvents cb_clear As System.Windows.Forms.Button
    Friend WithEvents cb_close As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dw_1 As Sybase.DataWindow.DataWindowControl
    Friend WithEvents dw_2 As Sybase.DataWindow.DataWindowControl
    Friend WithEvents dw_3 As Sybase.DataWindow.DataWindowControl
    Friend WithEvents dw_4 As Sybase.DataWindow.DataWindowControl
    Friend WithEvents cb_1 As System.Windows.Forms.Button
    Friend WithEvents cb_2 As System.Windows.Forms.Button
    Friend WithEvents cb_3 As System.Windows.Forms.Button
    Friend WithEvents cb_4 As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents sle_zip As System.Windows.Forms.TextBox
    Friend WithEvents sle_ken As System.Windows.Forms.TextBox
    Friend WithEvents sle_city As System.Windows.Forms.TextBox
    Friend WithEvents sle_town As System.Windows.Forms.TextBox
    Friend WithEvents sle_townex As System.Windows.Forms.TextBox
    Friend WithEvents cb_tenki As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cb_clear = New System.Windows.Forms.Button
        Me.cb_search = New System.Windows.Forms.Button
        Me.sle_tel = New System.Windows.Forms.TextBox
        Me.cb_close = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.dw_1 = New Sybase.DataWindow.DataWindowControl
        Me.dw_2 = New Sybase.DataWindow.DataWindowControl
        Me.dw_3 = New Sybase.DataWindow.DataWindowControl
        Me.dw_4 = New Sybase.DataWindow.DataWindowControl
        Me.cb_1 = New System.Windows.Forms.Button
        Me.cb_2 = New System.Windows.Forms.Button
        Me.cb_3 = New System.Windows.Forms.Button
        Me.cb_4 = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.sle_townex = New System.Windows.Forms.TextBox
        Me.sle_town = New System.Windows.Forms.TextBox
        Me.sle_city = New System.Windows.Forms.TextBox
        Me.sle_ken = New System.Windows.Forms.TextBox
        Me.sle_zip = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cb_tenki = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cb_clear)
        Me.GroupBox1.Controls.Add(Me.cb_search)
        Me.GroupBox1.Controls.Add(Me.sle_tel)
        Me.GroupBox1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(368, 56)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "市外市内局番を入力"
        '
        'cb_clear
        '
        Me.cb_clear.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_clear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_clear.Location = New System.Drawing.Point(275, 21)
        Me.cb_clear.Name = "cb_clear"
        Me.cb_clear.Size = New System.Drawing.Size(80, 21)
        Me.cb_clear.TabIndex = 2
        Me.cb_clear.Text = "クリア"
        '
        'cb_search
        '
        Me.cb_search.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_search.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_search.Location = New System.Drawing.Point(187, 21)
        Me.cb_search.Name = "cb_search"
        Me.cb_search.Size = New System.Drawing.Size(80, 21)
        Me.cb_search.TabIndex = 1
        Me.cb_search.Text = "検索"
        '
        'sle_tel
        '
        Me.sle_tel.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.sle_tel.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.sle_tel.Location = New System.Drawing.Point(11, 21)
        Me.sle_tel.Name = "sle_tel"
        Me.sle_tel.Size = New System.Drawing.Size(168, 20)
        Me.sle_tel.TabIndex = 0
        Me.sle_tel.Text = ""
        '
        'cb_close
        '
        Me.cb_close.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_close.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_close.Location = New System.Drawing.Point(528, 37)
        Me.cb_close.Name = "cb_close"
        Me.cb_close.Size = New System.Drawing.Size(80, 21)
        Me.cb_close.TabIndex = 1
        Me.cb_close.Text = "閉じる"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "住所選択"
        '
        'dw_1
        '
        Me.dw_1.DataWindowObject = "d_ken_list"
        Me.dw_1.LibraryList = "takuhai_f.pbl"
        Me.dw_1.Location = New System.Drawing.Point(8, 96)
        Me.dw_1.Name = "dw_1"
        Me.dw_1.ScrollBars = CType(5, Sybase.DataWindow.DataWindowScrollBars)
        Me.dw_1.Size = New System.Drawing.Size(344, 115)
        Me.dw_1.TabIndex = 3
        Me.dw_1.Text = "DataWindowControl1"
        '
        'dw_2
        '
        Me.dw_2.DataWindowObject = "d_city_list"
        Me.dw_2.LibraryList = "takuhai_f.pbl"
        Me.dw_2.Location = New System.Drawing.Point(8, 216)
        Me.dw_2.Name = "dw_2"
        Me.dw_2.ScrollBars = CType(5, Sybase.DataWindow.DataWindowScrollBars)
        Me.dw_2.Size = New System.Drawing.Size(344, 115)
        Me.dw_2.TabIndex = 4
        Me.dw_2.Text = "DataWindowControl1"
        '
        'dw_3
        '
        Me.dw_3.DataWindowObject = "d_town_list"
        Me.dw_3.LibraryList = "takuhai_f.pbl"
        Me.dw_3.Location = New System.Drawing.Point(8, 336)
        Me.dw_3.Name = "dw_3"
        Me.dw_3.ScrollBars = CType(5, Sybase.DataWindow.DataWindowScrollBars)
        Me.dw_3.Size = New System.Drawing.Size(344, 171)
        Me.dw_3.TabIndex = 5
        Me.dw_3.Text = "DataWindowControl1"
        '
        'dw_4
        '
        Me.dw_4.DataWindowObject = "d_area_list"
        Me.dw_4.LibraryList = "takuhai_f.pbl"
        Me.dw_4.Location = New System.Drawing.Point(8, 512)
        Me.dw_4.Name = "dw_4"
        Me.dw_4.ScrollBars = CType(5, Sybase.DataWindow.DataWindowScrollBars)
        Me.dw_4.Size = New System.Drawing.Size(344, 171)
        Me.dw_4.TabIndex = 6
        Me.dw_4.Text = "DataWindowControl1"
        '
        'cb_1
        '
        Me.cb_1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_1.Location = New System.Drawing.Point(352, 96)
        Me.cb_1.Name = "cb_1"
        Me.cb_1.Size = New System.Drawing.Size(37, 115)
        Me.cb_1.TabIndex = 7
        Me.cb_1.Text = "全て"
        '
        'cb_2
        '
        Me.cb_2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_2.Location = New System.Drawing.Point(352, 216)
        Me.cb_2.Name = "cb_2"
        Me.cb_2.Size = New System.Drawing.Size(37, 115)
        Me.cb_2.TabIndex = 8
        Me.cb_2.Text = "全て"
        '
        'cb_3
        '
        Me.cb_3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_3.Location = New System.Drawing.Point(352, 336)
        Me.cb_3.Name = "cb_3"
        Me.cb_3.Size = New System.Drawing.Size(37, 171)
        Me.cb_3.TabIndex = 9
        Me.cb_3.Text = "全て"
        '
        'cb_4
        '
        Me.cb_4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_4.Location = New System.Drawing.Point(352, 512)
        Me.cb_4.Name = "cb_4"
        Me.cb_4.Size = New System.Drawing.Size(37, 171)
        Me.cb_4.TabIndex = 10
        Me.cb_4.Text = "全て"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.sle_townex)
        Me.GroupBox2.Controls.Add(Me.sle_town)
        Me.GroupBox2.Controls.Add(Me.sle_city)
        Me.GroupBox2.Controls.Add(Me.sle_ken)
        Me.GroupBox2.Controls.Add(Me.sle_zip)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.cb_tenki)
        Me.GroupBox2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(408, 88)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(216, 224)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "選択住所"
        '
        'sle_townex
        '
        Me.sle_townex.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.sle_townex.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.sle_townex.Location = New System.Drawing.Point(8, 184)
        Me.sle_townex.Name = "sle_townex"
        Me.sle_townex.Size = New System.Drawing.Size(200, 20)
        Me.sle_townex.TabIndex = 6
        Me.sle_townex.Text = ""
        '
        'sle_town
        '
        Me.sle_town.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.sle_town.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.sle_town.Location = New System.Drawing.Point(8, 160)
        Me.sle_town.Name = "sle_town"
        Me.sle_town.Size = New System.Drawing.Size(200, 20)
        Me.sle_town.TabIndex = 5
        Me.sle_town.Text = ""
        '
        'sle_city
        '
        Me.sle_city.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.sle_city.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.sle_city.Location = New System.Drawing.Point(8, 136)
        Me.sle_city.Name = "sle_city"
        Me.sle_city.Size = New System.Drawing.Size(176, 20)
        Me.sle_city.TabIndex = 4
        Me.sle_city.Text = ""
        '
        'sle_ken
        '
        Me.sle_ken.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.sle_ken.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.sle_ken.Location = New System.Drawing.Point(8, 112)
        Me.sle_ken.Name = "sle_ken"
        Me.sle_ken.Size = New System.Drawing.Size(176, 20)
        Me.sle_ken.TabIndex = 3
        Me.sle_ken.Text = ""
        '
        'sle_zip
        '
        Me.sle_zip.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.sle_zip.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.sle_zip.Location = New System.Drawing.Point(8, 48)
        Me.sle_zip.Name = "sle_zip"
        Me.sle_zip.Size = New System.Drawing.Size(64, 20)
        Me.sle_zip.TabIndex = 2
        Me.sle_zip.Text = ""
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 16)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "住所"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "郵便番号"
        '
        'cb_tenki
        '
        Me.cb_tenki.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_tenki.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_tenki.Location = New System.Drawing.Point(104, 48)
        Me.cb_tenki.Name = "cb_tenki"
        Me.cb_tenki.Size = New System.Drawing.Size(80, 21)
        Me.cb_tenki.TabIndex = 12
        Me.cb_tenki.Text = "転記"
        '
        'w_sinai_sigai_search
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(634, 696)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cb_4)
        Me.Controls.Add(Me.cb_3)
        Me.Controls.Add(Me.cb_2)
        Me.Controls.Add(Me.cb_1)
        Me.Controls.Add(Me.dw_4)
        Me.Controls.Add(Me.dw_3)
        Me.Controls.Add(Me.dw_2)
        Me.Controls.Add(Me.dw_1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cb_close)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "w_sinai_sigai_search"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "市外市内検索"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
