<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class w_50on
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cb_cancel As System.Windows.Forms.Button
    Friend WithEvents tx_value As System.Windows.Forms.TextBox
    Friend WithEvents cb_a As System.Windows.Forms.Button
    Friend WithEvents cb_ten As System.Windows.Forms.Button
    Friend WithEvents cb_maru As System.Windows.Forms.Button
    Friend WithEvents cb_ka As System.Windows.Forms.Button
    Friend WithEvents cb_sa As System.Windows.Forms.Button
    Friend WithEvents cb_ta As System.Windows.Forms.Button
    Friend WithEvents cb_na As System.Windows.Forms.Button
    Friend WithEvents cb_ma As System.Windows.Forms.Button
    Friend WithEvents cb_ya As System.Windows.Forms.Button
    Friend WithEvents cb_ra As System.Windows.Forms.Button
    Friend WithEvents cb_wa As System.Windows.Forms.Button
    Friend WithEvents cb_i As System.Windows.Forms.Button
    Friend WithEvents cb_ki As System.Windows.Forms.Button
    Friend WithEvents cb_si As System.Windows.Forms.Button
    Friend WithEvents cb_ti As System.Windows.Forms.Button
    Friend WithEvents cb_ni As System.Windows.Forms.Button
    Friend WithEvents cb_hi As System.Windows.Forms.Button
    Friend WithEvents cb_mi As System.Windows.Forms.Button
    Friend WithEvents cb_ri As System.Windows.Forms.Button
    Friend WithEvents cb_ha As System.Windows.Forms.Button
    Friend WithEvents cb_u As System.Windows.Forms.Button
    Friend WithEvents cb_ku As System.Windows.Forms.Button
    Friend WithEvents cb_su As System.Windows.Forms.Button
    Friend WithEvents cb_tu As System.Windows.Forms.Button
    Friend WithEvents cb_nu As System.Windows.Forms.Button
    Friend WithEvents cb_hu As System.Windows.Forms.Button
    Friend WithEvents cb_mu As System.Windows.Forms.Button
    Friend WithEvents cb_ru As System.Windows.Forms.Button
    Friend WithEvents cb_yu As System.Windows.Forms.Button
    Friend WithEvents cb_e As System.Windows.Forms.Button
    Friend WithEvents cb_ke As System.Windows.Forms.Button
    Friend WithEvents cb_se As System.Windows.Forms.Button
    Friend WithEvents cb_te As System.Windows.Forms.Button
    Friend WithEvents cb_ne As System.Windows.Forms.Button
    Friend WithEvents cb_he As System.Windows.Forms.Button
    Friend WithEvents cb_me As System.Windows.Forms.Button
    Friend WithEvents cb_re As System.Windows.Forms.Button
    Friend WithEvents cb_o As System.Windows.Forms.Button
    Friend WithEvents cb_ko As System.Windows.Forms.Button
    Friend WithEvents cb_so As System.Windows.Forms.Button
    Friend WithEvents cb_to As System.Windows.Forms.Button
    Friend WithEvents cb_no As System.Windows.Forms.Button
    Friend WithEvents cb_ho As System.Windows.Forms.Button
    Friend WithEvents cb_mo As System.Windows.Forms.Button
    Friend WithEvents cb_yo As System.Windows.Forms.Button
    Friend WithEvents cb_ro As System.Windows.Forms.Button
    Friend WithEvents cb_n As System.Windows.Forms.Button
    Friend WithEvents cb_ok As System.Windows.Forms.Button
    Friend WithEvents cb_clear As System.Windows.Forms.Button
    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tx_value = New System.Windows.Forms.TextBox
        Me.cb_a = New System.Windows.Forms.Button
        Me.cb_ha = New System.Windows.Forms.Button
        Me.cb_ten = New System.Windows.Forms.Button
        Me.cb_maru = New System.Windows.Forms.Button
        Me.cb_cancel = New System.Windows.Forms.Button
        Me.cb_ka = New System.Windows.Forms.Button
        Me.cb_sa = New System.Windows.Forms.Button
        Me.cb_ta = New System.Windows.Forms.Button
        Me.cb_na = New System.Windows.Forms.Button
        Me.cb_ma = New System.Windows.Forms.Button
        Me.cb_ya = New System.Windows.Forms.Button
        Me.cb_ra = New System.Windows.Forms.Button
        Me.cb_wa = New System.Windows.Forms.Button
        Me.cb_i = New System.Windows.Forms.Button
        Me.cb_ki = New System.Windows.Forms.Button
        Me.cb_si = New System.Windows.Forms.Button
        Me.cb_ti = New System.Windows.Forms.Button
        Me.cb_ni = New System.Windows.Forms.Button
        Me.cb_hi = New System.Windows.Forms.Button
        Me.cb_mi = New System.Windows.Forms.Button
        Me.cb_ri = New System.Windows.Forms.Button
        Me.cb_u = New System.Windows.Forms.Button
        Me.cb_ku = New System.Windows.Forms.Button
        Me.cb_su = New System.Windows.Forms.Button
        Me.cb_tu = New System.Windows.Forms.Button
        Me.cb_nu = New System.Windows.Forms.Button
        Me.cb_hu = New System.Windows.Forms.Button
        Me.cb_mu = New System.Windows.Forms.Button
        Me.cb_ru = New System.Windows.Forms.Button
        Me.cb_yu = New System.Windows.Forms.Button
        Me.cb_e = New System.Windows.Forms.Button
        Me.cb_ke = New System.Windows.Forms.Button
        Me.cb_se = New System.Windows.Forms.Button
        Me.cb_te = New System.Windows.Forms.Button
        Me.cb_ne = New System.Windows.Forms.Button
        Me.cb_he = New System.Windows.Forms.Button
        Me.cb_me = New System.Windows.Forms.Button
        Me.cb_re = New System.Windows.Forms.Button
        Me.cb_o = New System.Windows.Forms.Button
        Me.cb_ko = New System.Windows.Forms.Button
        Me.cb_so = New System.Windows.Forms.Button
        Me.cb_to = New System.Windows.Forms.Button
        Me.cb_no = New System.Windows.Forms.Button
        Me.cb_ho = New System.Windows.Forms.Button
        Me.cb_mo = New System.Windows.Forms.Button
        Me.cb_yo = New System.Windows.Forms.Button
        Me.cb_ro = New System.Windows.Forms.Button
        Me.cb_n = New System.Windows.Forms.Button
        Me.cb_ok = New System.Windows.Forms.Button
        Me.cb_clear = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'tx_value
        '
        Me.tx_value.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tx_value.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tx_value.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.tx_value.Location = New System.Drawing.Point(16, 8)
        Me.tx_value.Name = "tx_value"
        Me.tx_value.Size = New System.Drawing.Size(376, 23)
        Me.tx_value.TabIndex = 0
        Me.tx_value.Text = ""
        '
        'cb_a
        '
        Me.cb_a.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_a.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_a.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_a.Location = New System.Drawing.Point(448, 48)
        Me.cb_a.Name = "cb_a"
        Me.cb_a.Size = New System.Drawing.Size(40, 32)
        Me.cb_a.TabIndex = 0
        Me.cb_a.Text = "ア"
        '
        'cb_ha
        '
        Me.cb_ha.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_ha.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_ha.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_ha.Location = New System.Drawing.Point(208, 48)
        Me.cb_ha.Name = "cb_ha"
        Me.cb_ha.Size = New System.Drawing.Size(40, 32)
        Me.cb_ha.TabIndex = 25
        Me.cb_ha.Text = "ハ"
        '
        'cb_ten
        '
        Me.cb_ten.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_ten.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_ten.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_ten.Location = New System.Drawing.Point(16, 128)
        Me.cb_ten.Name = "cb_ten"
        Me.cb_ten.Size = New System.Drawing.Size(40, 32)
        Me.cb_ten.TabIndex = 44
        Me.cb_ten.Text = "゛"
        '
        'cb_maru
        '
        Me.cb_maru.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_maru.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_maru.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_maru.Location = New System.Drawing.Point(16, 168)
        Me.cb_maru.Name = "cb_maru"
        Me.cb_maru.Size = New System.Drawing.Size(40, 32)
        Me.cb_maru.TabIndex = 45
        Me.cb_maru.Text = "゜"
        '
        'cb_cancel
        '
        Me.cb_cancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_cancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_cancel.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_cancel.Location = New System.Drawing.Point(312, 256)
        Me.cb_cancel.Name = "cb_cancel"
        Me.cb_cancel.Size = New System.Drawing.Size(88, 40)
        Me.cb_cancel.TabIndex = 48
        Me.cb_cancel.Text = "ｷｬﾝｾﾙ"
        '
        'cb_ka
        '
        Me.cb_ka.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_ka.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_ka.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_ka.Location = New System.Drawing.Point(400, 48)
        Me.cb_ka.Name = "cb_ka"
        Me.cb_ka.Size = New System.Drawing.Size(40, 32)
        Me.cb_ka.TabIndex = 5
        Me.cb_ka.Text = "カ"
        '
        'cb_sa
        '
        Me.cb_sa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_sa.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_sa.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_sa.Location = New System.Drawing.Point(352, 48)
        Me.cb_sa.Name = "cb_sa"
        Me.cb_sa.Size = New System.Drawing.Size(40, 32)
        Me.cb_sa.TabIndex = 10
        Me.cb_sa.Text = "サ"
        '
        'cb_ta
        '
        Me.cb_ta.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_ta.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_ta.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_ta.Location = New System.Drawing.Point(304, 48)
        Me.cb_ta.Name = "cb_ta"
        Me.cb_ta.Size = New System.Drawing.Size(40, 32)
        Me.cb_ta.TabIndex = 15
        Me.cb_ta.Text = "タ"
        '
        'cb_na
        '
        Me.cb_na.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_na.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_na.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_na.Location = New System.Drawing.Point(256, 48)
        Me.cb_na.Name = "cb_na"
        Me.cb_na.Size = New System.Drawing.Size(40, 32)
        Me.cb_na.TabIndex = 20
        Me.cb_na.Text = "ナ"
        '
        'cb_ma
        '
        Me.cb_ma.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_ma.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_ma.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_ma.Location = New System.Drawing.Point(160, 48)
        Me.cb_ma.Name = "cb_ma"
        Me.cb_ma.Size = New System.Drawing.Size(40, 32)
        Me.cb_ma.TabIndex = 30
        Me.cb_ma.Text = "マ"
        '
        'cb_ya
        '
        Me.cb_ya.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_ya.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_ya.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_ya.Location = New System.Drawing.Point(112, 48)
        Me.cb_ya.Name = "cb_ya"
        Me.cb_ya.Size = New System.Drawing.Size(40, 32)
        Me.cb_ya.TabIndex = 35
        Me.cb_ya.Text = "ヤ"
        '
        'cb_ra
        '
        Me.cb_ra.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_ra.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_ra.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_ra.Location = New System.Drawing.Point(64, 48)
        Me.cb_ra.Name = "cb_ra"
        Me.cb_ra.Size = New System.Drawing.Size(40, 32)
        Me.cb_ra.TabIndex = 38
        Me.cb_ra.Text = "ラ"
        '
        'cb_wa
        '
        Me.cb_wa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_wa.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_wa.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_wa.Location = New System.Drawing.Point(16, 48)
        Me.cb_wa.Name = "cb_wa"
        Me.cb_wa.Size = New System.Drawing.Size(40, 32)
        Me.cb_wa.TabIndex = 43
        Me.cb_wa.Text = "ワ"
        '
        'cb_i
        '
        Me.cb_i.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_i.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_i.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_i.Location = New System.Drawing.Point(448, 88)
        Me.cb_i.Name = "cb_i"
        Me.cb_i.Size = New System.Drawing.Size(40, 32)
        Me.cb_i.TabIndex = 1
        Me.cb_i.Text = "イ"
        '
        'cb_ki
        '
        Me.cb_ki.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_ki.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_ki.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_ki.Location = New System.Drawing.Point(400, 88)
        Me.cb_ki.Name = "cb_ki"
        Me.cb_ki.Size = New System.Drawing.Size(40, 32)
        Me.cb_ki.TabIndex = 6
        Me.cb_ki.Text = "キ"
        '
        'cb_si
        '
        Me.cb_si.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_si.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_si.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_si.Location = New System.Drawing.Point(352, 88)
        Me.cb_si.Name = "cb_si"
        Me.cb_si.Size = New System.Drawing.Size(40, 32)
        Me.cb_si.TabIndex = 11
        Me.cb_si.Text = "シ"
        '
        'cb_ti
        '
        Me.cb_ti.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_ti.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_ti.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_ti.Location = New System.Drawing.Point(304, 88)
        Me.cb_ti.Name = "cb_ti"
        Me.cb_ti.Size = New System.Drawing.Size(40, 32)
        Me.cb_ti.TabIndex = 16
        Me.cb_ti.Text = "チ"
        '
        'cb_ni
        '
        Me.cb_ni.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_ni.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_ni.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_ni.Location = New System.Drawing.Point(256, 88)
        Me.cb_ni.Name = "cb_ni"
        Me.cb_ni.Size = New System.Drawing.Size(40, 32)
        Me.cb_ni.TabIndex = 21
        Me.cb_ni.Text = "ニ"
        '
        'cb_hi
        '
        Me.cb_hi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_hi.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_hi.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_hi.Location = New System.Drawing.Point(208, 88)
        Me.cb_hi.Name = "cb_hi"
        Me.cb_hi.Size = New System.Drawing.Size(40, 32)
        Me.cb_hi.TabIndex = 26
        Me.cb_hi.Text = "ヒ"
        '
        'cb_mi
        '
        Me.cb_mi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_mi.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_mi.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_mi.Location = New System.Drawing.Point(160, 88)
        Me.cb_mi.Name = "cb_mi"
        Me.cb_mi.Size = New System.Drawing.Size(40, 32)
        Me.cb_mi.TabIndex = 31
        Me.cb_mi.Text = "ミ"
        '
        'cb_ri
        '
        Me.cb_ri.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_ri.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_ri.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_ri.Location = New System.Drawing.Point(64, 88)
        Me.cb_ri.Name = "cb_ri"
        Me.cb_ri.Size = New System.Drawing.Size(40, 32)
        Me.cb_ri.TabIndex = 39
        Me.cb_ri.Text = "リ"
        '
        'cb_u
        '
        Me.cb_u.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_u.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_u.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_u.Location = New System.Drawing.Point(448, 128)
        Me.cb_u.Name = "cb_u"
        Me.cb_u.Size = New System.Drawing.Size(40, 32)
        Me.cb_u.TabIndex = 2
        Me.cb_u.Text = "ウ"
        '
        'cb_ku
        '
        Me.cb_ku.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_ku.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_ku.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_ku.Location = New System.Drawing.Point(400, 128)
        Me.cb_ku.Name = "cb_ku"
        Me.cb_ku.Size = New System.Drawing.Size(40, 32)
        Me.cb_ku.TabIndex = 7
        Me.cb_ku.Text = "ク"
        '
        'cb_su
        '
        Me.cb_su.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_su.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_su.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_su.Location = New System.Drawing.Point(352, 128)
        Me.cb_su.Name = "cb_su"
        Me.cb_su.Size = New System.Drawing.Size(40, 32)
        Me.cb_su.TabIndex = 12
        Me.cb_su.Text = "ス"
        '
        'cb_tu
        '
        Me.cb_tu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_tu.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_tu.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_tu.Location = New System.Drawing.Point(304, 128)
        Me.cb_tu.Name = "cb_tu"
        Me.cb_tu.Size = New System.Drawing.Size(40, 32)
        Me.cb_tu.TabIndex = 17
        Me.cb_tu.Text = "ツ"
        '
        'cb_nu
        '
        Me.cb_nu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_nu.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_nu.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_nu.Location = New System.Drawing.Point(256, 128)
        Me.cb_nu.Name = "cb_nu"
        Me.cb_nu.Size = New System.Drawing.Size(40, 32)
        Me.cb_nu.TabIndex = 22
        Me.cb_nu.Text = "ヌ"
        '
        'cb_hu
        '
        Me.cb_hu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_hu.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_hu.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_hu.Location = New System.Drawing.Point(208, 128)
        Me.cb_hu.Name = "cb_hu"
        Me.cb_hu.Size = New System.Drawing.Size(40, 32)
        Me.cb_hu.TabIndex = 27
        Me.cb_hu.Text = "フ"
        '
        'cb_mu
        '
        Me.cb_mu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_mu.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_mu.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_mu.Location = New System.Drawing.Point(160, 128)
        Me.cb_mu.Name = "cb_mu"
        Me.cb_mu.Size = New System.Drawing.Size(40, 32)
        Me.cb_mu.TabIndex = 32
        Me.cb_mu.Text = "ム"
        '
        'cb_ru
        '
        Me.cb_ru.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_ru.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_ru.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_ru.Location = New System.Drawing.Point(64, 128)
        Me.cb_ru.Name = "cb_ru"
        Me.cb_ru.Size = New System.Drawing.Size(40, 32)
        Me.cb_ru.TabIndex = 40
        Me.cb_ru.Text = "ル"
        '
        'cb_yu
        '
        Me.cb_yu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_yu.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_yu.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_yu.Location = New System.Drawing.Point(112, 128)
        Me.cb_yu.Name = "cb_yu"
        Me.cb_yu.Size = New System.Drawing.Size(40, 32)
        Me.cb_yu.TabIndex = 36
        Me.cb_yu.Text = "ユ"
        '
        'cb_e
        '
        Me.cb_e.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_e.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_e.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_e.Location = New System.Drawing.Point(448, 168)
        Me.cb_e.Name = "cb_e"
        Me.cb_e.Size = New System.Drawing.Size(40, 32)
        Me.cb_e.TabIndex = 3
        Me.cb_e.Text = "エ"
        '
        'cb_ke
        '
        Me.cb_ke.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_ke.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_ke.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_ke.Location = New System.Drawing.Point(400, 168)
        Me.cb_ke.Name = "cb_ke"
        Me.cb_ke.Size = New System.Drawing.Size(40, 32)
        Me.cb_ke.TabIndex = 8
        Me.cb_ke.Text = "ケ"
        '
        'cb_se
        '
        Me.cb_se.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_se.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_se.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_se.Location = New System.Drawing.Point(352, 168)
        Me.cb_se.Name = "cb_se"
        Me.cb_se.Size = New System.Drawing.Size(40, 32)
        Me.cb_se.TabIndex = 13
        Me.cb_se.Text = "セ"
        '
        'cb_te
        '
        Me.cb_te.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_te.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_te.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_te.Location = New System.Drawing.Point(304, 168)
        Me.cb_te.Name = "cb_te"
        Me.cb_te.Size = New System.Drawing.Size(40, 32)
        Me.cb_te.TabIndex = 18
        Me.cb_te.Text = "テ"
        '
        'cb_ne
        '
        Me.cb_ne.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_ne.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_ne.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_ne.Location = New System.Drawing.Point(256, 168)
        Me.cb_ne.Name = "cb_ne"
        Me.cb_ne.Size = New System.Drawing.Size(40, 32)
        Me.cb_ne.TabIndex = 23
        Me.cb_ne.Text = "ネ"
        '
        'cb_he
        '
        Me.cb_he.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_he.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_he.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_he.Location = New System.Drawing.Point(208, 168)
        Me.cb_he.Name = "cb_he"
        Me.cb_he.Size = New System.Drawing.Size(40, 32)
        Me.cb_he.TabIndex = 28
        Me.cb_he.Text = "ヘ"
        '
        'cb_me
        '
        Me.cb_me.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_me.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_me.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_me.Location = New System.Drawing.Point(160, 168)
        Me.cb_me.Name = "cb_me"
        Me.cb_me.Size = New System.Drawing.Size(40, 32)
        Me.cb_me.TabIndex = 33
        Me.cb_me.Text = "メ"
        '
        'cb_re
        '
        Me.cb_re.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_re.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_re.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_re.Location = New System.Drawing.Point(64, 168)
        Me.cb_re.Name = "cb_re"
        Me.cb_re.Size = New System.Drawing.Size(40, 32)
        Me.cb_re.TabIndex = 41
        Me.cb_re.Text = "レ"
        '
        'cb_o
        '
        Me.cb_o.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_o.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_o.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_o.Location = New System.Drawing.Point(448, 208)
        Me.cb_o.Name = "cb_o"
        Me.cb_o.Size = New System.Drawing.Size(40, 32)
        Me.cb_o.TabIndex = 4
        Me.cb_o.Text = "オ"
        '
        'cb_ko
        '
        Me.cb_ko.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_ko.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_ko.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_ko.Location = New System.Drawing.Point(400, 208)
        Me.cb_ko.Name = "cb_ko"
        Me.cb_ko.Size = New System.Drawing.Size(40, 32)
        Me.cb_ko.TabIndex = 9
        Me.cb_ko.Text = "コ"
        '
        'cb_so
        '
        Me.cb_so.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_so.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_so.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_so.Location = New System.Drawing.Point(352, 208)
        Me.cb_so.Name = "cb_so"
        Me.cb_so.Size = New System.Drawing.Size(40, 32)
        Me.cb_so.TabIndex = 14
        Me.cb_so.Text = "ソ"
        '
        'cb_to
        '
        Me.cb_to.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_to.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_to.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_to.Location = New System.Drawing.Point(304, 208)
        Me.cb_to.Name = "cb_to"
        Me.cb_to.Size = New System.Drawing.Size(40, 32)
        Me.cb_to.TabIndex = 19
        Me.cb_to.Text = "ト"
        '
        'cb_no
        '
        Me.cb_no.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_no.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_no.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_no.Location = New System.Drawing.Point(256, 208)
        Me.cb_no.Name = "cb_no"
        Me.cb_no.Size = New System.Drawing.Size(40, 32)
        Me.cb_no.TabIndex = 24
        Me.cb_no.Text = "ノ"
        '
        'cb_ho
        '
        Me.cb_ho.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_ho.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_ho.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_ho.Location = New System.Drawing.Point(208, 208)
        Me.cb_ho.Name = "cb_ho"
        Me.cb_ho.Size = New System.Drawing.Size(40, 32)
        Me.cb_ho.TabIndex = 29
        Me.cb_ho.Text = "ホ"
        '
        'cb_mo
        '
        Me.cb_mo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_mo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_mo.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_mo.Location = New System.Drawing.Point(160, 208)
        Me.cb_mo.Name = "cb_mo"
        Me.cb_mo.Size = New System.Drawing.Size(40, 32)
        Me.cb_mo.TabIndex = 34
        Me.cb_mo.Text = "モ"
        '
        'cb_yo
        '
        Me.cb_yo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_yo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_yo.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_yo.Location = New System.Drawing.Point(112, 208)
        Me.cb_yo.Name = "cb_yo"
        Me.cb_yo.Size = New System.Drawing.Size(40, 32)
        Me.cb_yo.TabIndex = 37
        Me.cb_yo.Text = "ヨ"
        '
        'cb_ro
        '
        Me.cb_ro.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_ro.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_ro.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_ro.Location = New System.Drawing.Point(64, 208)
        Me.cb_ro.Name = "cb_ro"
        Me.cb_ro.Size = New System.Drawing.Size(40, 32)
        Me.cb_ro.TabIndex = 42
        Me.cb_ro.Text = "ロ"
        '
        'cb_n
        '
        Me.cb_n.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_n.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_n.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_n.Location = New System.Drawing.Point(16, 208)
        Me.cb_n.Name = "cb_n"
        Me.cb_n.Size = New System.Drawing.Size(40, 32)
        Me.cb_n.TabIndex = 46
        Me.cb_n.Text = "ン"
        '
        'cb_ok
        '
        Me.cb_ok.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_ok.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_ok.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_ok.Location = New System.Drawing.Point(136, 256)
        Me.cb_ok.Name = "cb_ok"
        Me.cb_ok.Size = New System.Drawing.Size(88, 40)
        Me.cb_ok.TabIndex = 47
        Me.cb_ok.Text = "決定"
        '
        'cb_clear
        '
        Me.cb_clear.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_clear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_clear.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_clear.Location = New System.Drawing.Point(400, 8)
        Me.cb_clear.Name = "cb_clear"
        Me.cb_clear.Size = New System.Drawing.Size(75, 24)
        Me.cb_clear.TabIndex = 49
        Me.cb_clear.Text = "クリア"
        '
        'w_50on
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.Color.Lavender
        Me.ClientSize = New System.Drawing.Size(506, 312)
        Me.Controls.Add(Me.cb_clear)
        Me.Controls.Add(Me.cb_ok)
        Me.Controls.Add(Me.cb_n)
        Me.Controls.Add(Me.cb_ro)
        Me.Controls.Add(Me.cb_yo)
        Me.Controls.Add(Me.cb_mo)
        Me.Controls.Add(Me.cb_ho)
        Me.Controls.Add(Me.cb_no)
        Me.Controls.Add(Me.cb_to)
        Me.Controls.Add(Me.cb_so)
        Me.Controls.Add(Me.cb_ko)
        Me.Controls.Add(Me.cb_o)
        Me.Controls.Add(Me.cb_re)
        Me.Controls.Add(Me.cb_me)
        Me.Controls.Add(Me.cb_he)
        Me.Controls.Add(Me.cb_ne)
        Me.Controls.Add(Me.cb_te)
        Me.Controls.Add(Me.cb_se)
        Me.Controls.Add(Me.cb_ke)
        Me.Controls.Add(Me.cb_e)
        Me.Controls.Add(Me.cb_yu)
        Me.Controls.Add(Me.cb_ru)
        Me.Controls.Add(Me.cb_mu)
        Me.Controls.Add(Me.cb_hu)
        Me.Controls.Add(Me.cb_nu)
        Me.Controls.Add(Me.cb_tu)
        Me.Controls.Add(Me.cb_su)
        Me.Controls.Add(Me.cb_ku)
        Me.Controls.Add(Me.cb_u)
        Me.Controls.Add(Me.cb_ri)
        Me.Controls.Add(Me.cb_mi)
        Me.Controls.Add(Me.cb_hi)
        Me.Controls.Add(Me.cb_ni)
        Me.Controls.Add(Me.cb_ti)
        Me.Controls.Add(Me.cb_si)
        Me.Controls.Add(Me.cb_ki)
        Me.Controls.Add(Me.cb_i)
        Me.Controls.Add(Me.cb_wa)
        Me.Controls.Add(Me.cb_ra)
        Me.Controls.Add(Me.cb_ya)
        Me.Controls.Add(Me.cb_ma)
        Me.Controls.Add(Me.cb_na)
        Me.Controls.Add(Me.cb_ta)
        Me.Controls.Add(Me.cb_sa)
        Me.Controls.Add(Me.cb_ka)
        Me.Controls.Add(Me.cb_cancel)
        Me.Controls.Add(Me.cb_maru)
        Me.Controls.Add(Me.cb_ten)
        Me.Controls.Add(Me.cb_ha)
        Me.Controls.Add(Me.cb_a)
        Me.Controls.Add(Me.tx_value)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "w_50on"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "50音"
        Me.ResumeLayout(False)

    End Sub

End Class
