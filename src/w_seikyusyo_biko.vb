' Edits three remark strings through the single row of dw_1. The caller sets is_biko1 to is_biko3
' before the form loads, and Load copies them into the row. OK reads them back, turning null into
' an empty string, and sets ib_rc before closing. Cancel closes without touching the fields.
Option Strict Off
Option Explicit On

Public Class w_seikyusyo_biko
    Inherits System.Windows.Forms.Form
    Public ib_rc As Boolean = False
    Public is_biko1 As String
    Public is_biko2 As String
    Public is_biko3 As String

    Private Sub w_seikyusyo_biko_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Creates the one row that every later call addresses as row 1.
        dw_1.InsertRow(0)
        dw_1.SetItemString(1, "biko1", is_biko1)
        dw_1.SetItemString(1, "biko2", is_biko2)
        dw_1.SetItemString(1, "biko3", is_biko3)
        dw_1.SetColumn(1)
        dw_1.Select()
    End Sub

    Private Sub cb_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_cancel.Click
        Me.Close()
    End Sub

    Private Sub cb_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_ok.Click
        ' Commits the value still being typed so the reads below see it.
        dw_1.AcceptText()
        If dw_1.IsItemNull(1, "biko1") = False Then
            is_biko1 = dw_1.GetItemString(1, "biko1")
        Else
            is_biko1 = ""
        End If
        If dw_1.IsItemNull(1, "biko2") = False Then
            is_biko2 = dw_1.GetItemString(1, "biko2")
        Else
            is_biko2 = ""
        End If
        If dw_1.IsItemNull(1, "biko3") = False Then
            is_biko3 = dw_1.GetItemString(1, "biko3")
        Else
            is_biko3 = ""
        End If
        ' Only OK reaches this, so the caller can tell OK apart from Cancel or closing the window.
        ib_rc = True
        Me.Close()
    End Sub

    Private Sub dw_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dw_1.KeyDown
        If e.KeyCode = Keys.Enter Then
            If dw_1.GetColumnName = "biko3" Then
                If e.KeyCode = Keys.Enter Then
                    cb_ok.Select()
                End If
            Else
                ' Enter in any column other than biko3 acts as Tab.
                SendKeys.Send("{TAB}")
                e.Handled = True
                Exit Sub
            End If
        End If
    End Sub

End Class
