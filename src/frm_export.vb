' Lets the user pick a row from the retrieved DataWindow list, loads that row's view into a
' DataSet and shows it in the export grid, then writes the loaded table to a comma-separated text
' file. The form-level ds is shared state: setspread replaces it on each successful load, and
' cb_save_Click and exporttab read its first table. Saving therefore needs a load first.
Imports sybase.DataWindow.DataWindowControl

Public Class frm_export
    Inherits System.Windows.Forms.Form
    Dim ds As New Dataset

    Private Sub cb_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_close.Click
        Me.Close()
    End Sub

    Private Sub frm_export_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dw_1.SetTransaction(sqlca)
        ' Retrieve returns the row count, so the first row is highlighted only when at least one
        ' row came back.
        Dim c As Integer = dw_1.Retrieve()
        If c > 0 Then
            dw_1.SelectRow(1, True)
        End If
    End Sub


    Private Sub dw_1_RowFocusChanged(ByVal sender As Object, ByVal e As Sybase.DataWindow.RowFocusChangedEventArgs) Handles dw_1.RowFocusChanged
        dw_1.SelectRow(0, False) ' 既存の選択を解除
        dw_1.SelectRow(e.RowNumber, True) ' 選択行をハイライト表示
    End Sub

    Private Sub cb_export_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_export.Click
        setspread()
    End Sub
    Private Sub setspread()

        '┌────────────────────────────────────┐
        '   データの設定                        │
        '└────────────────────────────────────┘
        Dim dba As New GetDb
        Dim msg As String
        Dim viewName As String


        Try
            ' The view_title of the focused row names the view whose contents are loaded.
            viewName = dw_1.GetItemString(dw_1.CurrentRow, "view_title")
            ' Names containing spaces, quotes, semicolons, dash, slash, asterisk, parentheses,
            ' tabs or line breaks are rejected before being joined into the query text; a Nothing
            ' name skips this check.
            If viewName IsNot Nothing AndAlso viewName.IndexOfAny(New Char() {" "c, ";"c, "'"c, """"c, "-"c, "/"c, "*"c, "("c, ")"c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}) >= 0 Then
                MessageBox.Show("ビュー名が不正です。")
                Exit Sub
            End If
            msg = "Select * from " & viewName
            ' ds is replaced only when GetDataSet returns without throwing, so a failed load
            ' leaves the previous data in place for saving.
            ds = dba.GetDataSet(msg, viewName)
            fp_export.DataSource = ds
            fp_export.DataMember = viewName

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try


    End Sub
    Private Sub cb_save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_save.Click
        ' ds starts as an empty DataSet, so this stays true until a first load succeeds.
        If ds.Tables.Count <= 0 Then
            MessageBox.Show("データを表示後、保存を行ってください。")
            Exit Sub
        End If
        Dim R As DialogResult
        R = sfd_save.ShowDialog       'ダイアログを表示する
        If R = DialogResult.Cancel Then Exit Sub 'キャンセルされた時
        exporttab(sfd_save.FileName)
    End Sub
    Private Sub exporttab(ByVal filename As String)

        '┌────────────────────────────────────┐
        '   カンマ区切りにてテキストを作成         │
        '└────────────────────────────────────┘
        FileOpen(1, filename, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
        Dim dc As DataColumn
        Dim dr As DataRow
        Dim w_str As String = ""
        '┌────────────────────────────────────┐
        '   見出し行                               │
        '└────────────────────────────────────┘
        With ds.Tables(0)
            For Each dc In .Columns
                w_str &= dc.ColumnName.ToString
                w_str &= ","
            Next
        End With
        PrintLine(1, w_str)
        '┌────────────────────────────────────┐
        '   データ部                               │
        '└────────────────────────────────────┘
        With ds.Tables(0)
            ' Rows are written in table order, one output line each, using the same column order
            ' as the header line.
            For Each dr In .Rows
                w_str = ""
                For Each dc In ds.Tables(0).Columns
                    ' Values go out through ToString and csvfield; a DBNull field becomes an empty
                    ' field.
                    w_str &= csvfield(dr(dc.ColumnName).ToString)
                    w_str &= ","
                Next
                PrintLine(1, w_str)
            Next
        End With
        ' File number 1 is opened and closed within this one call.
        FileClose(1)
    End Sub

End Class
