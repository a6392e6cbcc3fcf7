' Declares the fields, controls and lifetime methods of a Windows Forms window built around three
' Sybase DataWindow controls (dw_1, dw_2, dw_3) together with buttons, radio buttons, text boxes,
' date pickers, labels and panels. The constructor runs the base Form constructor and then
' InitializeComponent, which is where the control fields are expected to be assigned. Every
' control field is declared WithEvents, so event handlers can attach to it through Handles
' clauses. Dispose releases the components container before handing off to the base Form.
Imports Sybase.DataWindow

Partial Public Class w_main
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    ''' <summary>
    ''' Base construction must finish before InitializeComponent runs. The WithEvents fields below
    ''' stay Nothing until they are assigned, so any handler that touches a control before that
    ''' point would fail.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' disposing is True only on an explicit Dispose call. Only then are managed components
    ''' released, because during finalization they may already have been collected. MyBase.Dispose
    ''' runs in both cases so the Form can free its own window resources.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Nothing check covers a form where no component was ever placed in the container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' This container holds components that are disposed together in Dispose. It can be Nothing,
    ''' which Dispose allows for.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

#End Region

    ''' <summary>
    ''' Public Long fields start at 0, and any code holding a reference to the form can read or
    ''' change them.
    ''' </summary>
    Public irai_id As Long
    Public todoke_id As Long
    ''' <summary>
    ''' This String field starts as Nothing because nothing in the code assigns it.
    ''' </summary>
    Private is_filter As String
    ''' <summary>
    ''' This flag starts as True, unlike the other private and public fields, which default to 0 or
    ''' Nothing.
    ''' </summary>
    Private ib_onoff As Boolean = True

    ''' <summary>
    ''' Friend makes each control visible within the assembly only. WithEvents means that assigning
    ''' a new instance to a field moves its Handles-bound event handlers to that instance.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    ''' <summary>
    ''' dw_1, together with dw_2 and dw_3 declared later, comes from the Sybase DataWindow library
    ''' rather than Windows Forms.
    ''' </summary>
    Friend WithEvents dw_1 As Sybase.DataWindow.DataWindowControl
    Friend WithEvents cb_irai_50 As System.Windows.Forms.Button
    Friend WithEvents cb_irai_delete As System.Windows.Forms.Button
    Friend WithEvents cb_irai_new As System.Windows.Forms.Button
    Friend WithEvents dw_2 As Sybase.DataWindow.DataWindowControl
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents lb_uke_irai_name As System.Windows.Forms.Label
    Friend WithEvents lb_uke_irai_cd As System.Windows.Forms.Label
    Friend WithEvents cb_todoke_new As System.Windows.Forms.Button
    Friend WithEvents cb_todoke_delete As System.Windows.Forms.Button
    Friend WithEvents cb_uke_prt_on As System.Windows.Forms.Button
    Friend WithEvents cb_uke_syohin As System.Windows.Forms.Button
    Friend WithEvents cb_uke_add_irai As System.Windows.Forms.Button
    Friend WithEvents cb_todoke_50 As System.Windows.Forms.Button
    Friend WithEvents cb_uke_print As System.Windows.Forms.Button
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents cb_todokesaki As System.Windows.Forms.Button
    Friend WithEvents rb_iraiadd As System.Windows.Forms.RadioButton
    Friend WithEvents Panel15 As System.Windows.Forms.Panel
    Friend WithEvents rb_irainame As System.Windows.Forms.RadioButton
    Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents rb_iraiall As System.Windows.Forms.RadioButton
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents cb_irainusi As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents rb_iraifuri As System.Windows.Forms.RadioButton
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents rb_todoadd As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel31 As System.Windows.Forms.Panel
    Friend WithEvents b_irai_next As System.Windows.Forms.Button
    Friend WithEvents b_irai_pre As System.Windows.Forms.Button
    Friend WithEvents rb_todomemo As System.Windows.Forms.RadioButton
    Friend WithEvents rb_memo As System.Windows.Forms.RadioButton
    Friend WithEvents rb_tyukai As System.Windows.Forms.RadioButton
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Panel30 As System.Windows.Forms.Panel
    Friend WithEvents Panel29 As System.Windows.Forms.Panel
    ''' <summary>
    ''' ToolTip1 is a component rather than a control, so it can show hover text for the other
    ''' controls on the form.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents rb_kiroku_ok As System.Windows.Forms.RadioButton
    Friend WithEvents rb_kiroku_uke As System.Windows.Forms.RadioButton
    Friend WithEvents rb_kiroku_haso As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' dt_kiroku_s and dt_kiroku_e are two separate DateTimePicker controls, each holding its own
    ''' date value.
    ''' </summary>
    Friend WithEvents dt_kiroku_s As System.Windows.Forms.DateTimePicker
    Friend WithEvents dt_kiroku_e As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' cb_kiroku_minyu is a CheckBox even though it has the cb_ prefix that the Button fields here
    ''' also use.
    ''' </summary>
    Friend WithEvents cb_kiroku_minyu As System.Windows.Forms.CheckBox
    Friend WithEvents cb_kiroku_view As System.Windows.Forms.Button
    Friend WithEvents cb_kiroku_sibori As System.Windows.Forms.Button
    Friend WithEvents Panel28 As System.Windows.Forms.Panel
    Friend WithEvents Panel27 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel26 As System.Windows.Forms.Panel
    Friend WithEvents rb_todohuri As System.Windows.Forms.RadioButton
    Friend WithEvents Panel25 As System.Windows.Forms.Panel
    Friend WithEvents Panel24 As System.Windows.Forms.Panel
    Friend WithEvents rb_todotel As System.Windows.Forms.RadioButton
    Friend WithEvents txt_iraival As System.Windows.Forms.TextBox
    Friend WithEvents rb_todoname As System.Windows.Forms.RadioButton
    Friend WithEvents rb_todoall As System.Windows.Forms.RadioButton
    Friend WithEvents txt_todoval As System.Windows.Forms.TextBox
    Friend WithEvents cb_kiroku As System.Windows.Forms.Button
    Friend WithEvents Panel16 As System.Windows.Forms.Panel
    Friend WithEvents Panel17 As System.Windows.Forms.Panel
    Friend WithEvents Panel23 As System.Windows.Forms.Panel
    Friend WithEvents Panel18 As System.Windows.Forms.Panel
    Friend WithEvents rb_iraitel As System.Windows.Forms.RadioButton
    Friend WithEvents Panel19 As System.Windows.Forms.Panel
    Friend WithEvents lb_kiro_irai_name As System.Windows.Forms.Label
    ''' <summary>
    ''' dw_3 is the third DataWindow control, declared among the kiro-prefixed labels and the
    ''' kiroku-prefixed buttons.
    ''' </summary>
    Friend WithEvents dw_3 As Sybase.DataWindow.DataWindowControl
    Friend WithEvents lb_kiro_irai_cd As System.Windows.Forms.Label
    Friend WithEvents Panel20 As System.Windows.Forms.Panel
    Friend WithEvents cb_kiroku_upd As System.Windows.Forms.Button
    Friend WithEvents Panel21 As System.Windows.Forms.Panel
    Friend WithEvents cb_kiroku_nebiki As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel22 As System.Windows.Forms.Panel
    Friend WithEvents cb_kiroku_syohin As System.Windows.Forms.Button
    Friend WithEvents cb_kiroku_moti As System.Windows.Forms.Button
    Friend WithEvents cb_kiroku_del As System.Windows.Forms.Button
    Friend WithEvents cb_kiroku_seikyu As System.Windows.Forms.Button
    ''' <summary>
    ''' This is the last of the Button fields. Like the others, it is Nothing until assigned.
    ''' </summary>
    Friend WithEvents cb_kiroku_print As System.Windows.Forms.Button

End Class
