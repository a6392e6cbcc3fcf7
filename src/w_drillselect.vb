Option Strict Off
Option Explicit On
''' <summary>
''' ドリルダウン先の選択。ls_dwname1/ls_title1 と ls_dwname2/ls_title2 の二つの帳票から一つを選ぶ。
''' 選んだ組が ls_selectdw/ls_selecttitle に入り、閉じるで終わると ib_rt は False。
''' </summary>
Public Class w_drillselect
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The caller fills the two name/title pairs before the form loads, because Load copies the
    ''' titles onto the radio buttons.
    ''' </summary>
    Public ls_dwname1 As String
    Public ls_title1 As String
    Public ls_dwname2 As String
    Public ls_title2 As String
    ''' <summary>
    ''' These two are set only by OK, so they are meaningful only when ib_rt is True.
    ''' </summary>
    Public ls_selectdw As String
    Public ls_selecttitle As String
    Public ib_rt As Boolean = False

    Friend WithEvents rb_1 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_2 As System.Windows.Forms.RadioButton
    Friend WithEvents cb_ok As System.Windows.Forms.Button
    Friend WithEvents cb_close As System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.rb_1 = New System.Windows.Forms.RadioButton
        Me.rb_2 = New System.Windows.Forms.RadioButton
        Me.cb_ok = New System.Windows.Forms.Button
        Me.cb_close = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.rb_1.Checked = True
        Me.rb_1.Location = New System.Drawing.Point(24, 16)
        Me.rb_1.Size = New System.Drawing.Size(320, 24)
        Me.rb_2.Location = New System.Drawing.Point(24, 48)
        Me.rb_2.Size = New System.Drawing.Size(320, 24)
        Me.cb_ok.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.cb_ok.Location = New System.Drawing.Point(24, 88)
        Me.cb_ok.Size = New System.Drawing.Size(104, 40)
        Me.cb_ok.Text = "OK"
        Me.cb_close.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.cb_close.Location = New System.Drawing.Point(240, 88)
        Me.cb_close.Size = New System.Drawing.Size(104, 40)
        Me.cb_close.Text = "閉じる"
        Me.BackColor = System.Drawing.Color.Lavender
        Me.ClientSize = New System.Drawing.Size(368, 144)
        Me.ControlBox = False
        Me.Controls.Add(Me.rb_1)
        Me.Controls.Add(Me.rb_2)
        Me.Controls.Add(Me.cb_ok)
        Me.Controls.Add(Me.cb_close)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Name = "w_drillselect"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "帳票選択"
        Me.ResumeLayout(False)
    End Sub

    Private Sub w_drillselect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        rb_1.Text = ls_title1
        rb_2.Text = ls_title2
    End Sub

    Private Sub cb_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_ok.Click
        ' rb_1 starts checked, so OK without a choice returns the first pair.
        If rb_1.Checked Then
            ls_selectdw = ls_dwname1
            ls_selecttitle = ls_title1
        Else
            ls_selectdw = ls_dwname2
            ls_selecttitle = ls_title2
        End If
        ib_rt = True
        Me.Close()
    End Sub

    Private Sub cb_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_close.Click
        ' Closing through this button reports no selection to the caller.
        ib_rt = False
        Me.Close()
    End Sub

End Class
