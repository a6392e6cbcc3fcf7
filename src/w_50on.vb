''' <summary>
''' Lets the user build a text value by clicking caption buttons, then hands the result back through
''' two public fields. Each caption button's handler converts its own Text to narrow width with
''' StrConv and appends it to the end of tx_value, so the box fills in click order. cb_clear empties
''' the box, and cb_cancel closes without touching either result. cb_ok widens the whole box,
''' appends a percent sign, stores that in is_value and sets ib_rc before closing. Both fields are
''' therefore meant to be read after the form has closed, with ib_rc telling whether OK produced
''' is_value.
''' </summary>
Public Class w_50on
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts False and becomes True only in cb_ok_Click, and nothing here resets it. If the same
    ''' instance is shown again after an OK, a later cancel still leaves it True.
    ''' </summary>
    Public ib_rc As Boolean = False
    ''' <summary>
    ''' Stays Nothing until OK is clicked, because Cancel and Clear never write it, so read it only
    ''' when ib_rc is True. After OK it always ends in "%".
    ''' </summary>
    Public is_value As String
#Region "Windows フォーム デザイナで生成されたコード "

    ''' <summary>
    ''' InitializeComponent must run before any handler can fire, because every handler reads or
    ''' writes controls it creates, such as tx_value and the caption buttons.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

#End Region

    ''' <summary>
    ''' Closes without assigning is_value or ib_rc, so the caller sees whatever they already held.
    ''' On a fresh instance that is False and Nothing.
    ''' </summary>
    Private Sub cb_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_cancel.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Only empties the box and leaves is_value and ib_rc unchanged. Clearing and then cancelling
    ''' therefore returns nothing new.
    ''' </summary>
    Private Sub cb_clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_clear.Click

        Me.tx_value.Text = ""

    End Sub

    Private Sub cb_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_ok.Click

        ' The box holds narrowed characters while the user builds the value, and this converts the
        ' whole text to wide width in one pass before adding the percent sign. An empty box gives
        ' StrConv("", Wide) = "", so is_value becomes just "%". Any text the box holds at this
        ' moment is widened the same way, including text that did not come from the buttons.
        is_value = StrConv(Me.tx_value.Text, Microsoft.VisualBasic.VbStrConv.Wide) + "%"
        ' Set after is_value, so a True flag always comes with a filled value. This is the only
        ' place the flag is raised.
        ib_rc = True
        ' Closing last means both results are in place before the form goes away.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Appends to the end of the current text rather than at the caret. Clicks therefore build the
    ''' value left to right wherever the cursor sits in tx_value.
    ''' </summary>
    Private Sub cb_a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_a.Click

        ' The caption is read at click time, so changing a button's Text in the designer changes
        ' what that button adds.
        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_a.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    Private Sub cb_i_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_i.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_i.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    Private Sub cb_u_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_u.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_u.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    Private Sub cb_e_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_e.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_e.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    Private Sub cb_o_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_o.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_o.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    ''' <summary>
    ''' Same pattern as cb_a_Click: read the button's own caption, narrow it, concatenate it. Each
    ''' button is bound to its own handler through Handles, so a new button needs its own copy of
    ''' this method.
    ''' </summary>
    Private Sub cb_ka_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_ka.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_ka.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    Private Sub cb_ki_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_ki.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_ki.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    Private Sub cb_ku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_ku.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_ku.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    Private Sub cb_ke_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_ke.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_ke.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    Private Sub cb_ko_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_ko.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_ko.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    ''' <summary>
    ''' Because of the concatenation, the narrowed caption is placed after whatever was already
    ''' there. Earlier characters are never replaced or edited by a button click.
    ''' </summary>
    Private Sub cb_sa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_sa.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_sa.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    Private Sub cb_si_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_si.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_si.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    Private Sub cb_su_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_su.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_su.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    Private Sub cb_se_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_se.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_se.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    Private Sub cb_so_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_so.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_so.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    ''' <summary>
    ''' The whole caption is appended because StrConv works on the entire string. A caption of
    ''' several characters adds all of them, and an empty caption adds nothing.
    ''' </summary>
    Private Sub cb_ta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_ta.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_ta.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    Private Sub cb_ti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_ti.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_ti.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    Private Sub cb_tu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_tu.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_tu.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    Private Sub cb_te_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_te.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_te.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    Private Sub cb_to_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_to.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_to.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    Private Sub cb_na_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_na.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_na.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    Private Sub cb_ni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_ni.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_ni.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    Private Sub cb_nu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_nu.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_nu.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    Private Sub cb_ne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_ne.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_ne.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    Private Sub cb_no_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_no.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_no.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    ''' <summary>
    ''' Narrowing here and widening in cb_ok_Click means the stored result does not depend on the
    ''' width in which the caption is displayed on the button.
    ''' </summary>
    Private Sub cb_ha_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_ha.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_ha.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    Private Sub cb_hi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_hi.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_hi.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    Private Sub cb_hu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_hu.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_hu.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    Private Sub cb_he_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_he.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_he.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    Private Sub cb_ho_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_ho.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_ho.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    Private Sub cb_ma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_ma.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_ma.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    Private Sub cb_mi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_mi.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_mi.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    Private Sub cb_mu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_mu.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_mu.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    Private Sub cb_me_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_me.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_me.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    Private Sub cb_mo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_mo.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_mo.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    ''' <summary>
    ''' No handler checks the length of tx_value, so repeated clicks keep growing the text until
    ''' Clear empties it.
    ''' </summary>
    Private Sub cb_ya_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_ya.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_ya.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    Private Sub cb_yu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_yu.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_yu.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    Private Sub cb_yo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_yo.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_yo.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    Private Sub cb_ra_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_ra.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_ra.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    Private Sub cb_ri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_ri.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_ri.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    Private Sub cb_ru_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_ru.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_ru.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    Private Sub cb_re_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_re.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_re.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    Private Sub cb_ro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_ro.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_ro.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    Private Sub cb_wa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_wa.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_wa.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    ''' <summary>
    ''' Identical to the other caption handlers. Changing the conversion for one button would make
    ''' its characters differ from the rest only while they sit in the box, because OK widens
    ''' everything anyway.
    ''' </summary>
    Private Sub cb_n_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_n.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_n.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    ''' <summary>
    ''' cb_ten follows the same append rule as the other buttons. No handler inspects or alters the
    ''' character before it, so whatever it adds is simply placed after the existing text.
    ''' </summary>
    Private Sub cb_ten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_ten.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_ten.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub

    ''' <summary>
    ''' cb_maru also just appends. Any combining with earlier characters can only come from the
    ''' single StrConv Wide call in cb_ok_Click, not from this handler.
    ''' </summary>
    Private Sub cb_maru_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_maru.Click

        Me.tx_value.Text = Me.tx_value.Text + StrConv(Me.cb_maru.Text, Microsoft.VisualBasic.VbStrConv.Narrow)

    End Sub
End Class
