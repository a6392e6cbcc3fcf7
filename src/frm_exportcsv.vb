' Shows requester or delivery-address records in Dw_1 and lets the user narrow them with a prefix
' LIKE filter, then save them as CSV or print them. The rb_irai/rb_todoke buttons choose which
' DataWindow object is loaded. The search-field buttons and txt_iraival feed set_irai_filter or
' set_todoke_filter, which run again on every text change, search click and extra-filter dialog.
' The Load handler retrieves the requester set before it attaches the three remaining
' CheckedChanged handlers, so picking the initial search button does not trigger a retrieve.
' exportCSV and ue_print both work from the rows Dw_1 currently holds.
Option Strict Off
Option Explicit On
Public Class frm_exportcsv

    Public Sub New()
        MyBase.New()

        InitializeComponent()

        AddHandler dw_1.Click, AddressOf dw_1_Click
        AddHandler dw_1.MouseDown, AddressOf dw_1_MouseDown
    End Sub

    ''' <summary>
    ''' Attached only at the end of Load, so it never runs while the form sets its initial button.
    ''' It fires on both check and uncheck. Clearing the text already raises
    ''' txt_iraival_TextChanged, which refilters, and the call below refilters once more when 'all'
    ''' becomes checked.
    ''' </summary>
    Private Sub rb_iraiall_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.txt_iraival.Enabled = False
        Me.txt_iraival.Text = ""
        Me.cb_search.Select()

        If Me.rb_iraiall.Checked = True Then
            If Me.rb_irai.Checked = True Then
                Call Me.set_irai_filter()
            Else
                Call Me.set_todoke_filter()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The search-field handlers differ only in ImeMode: Hiragana for name and address, Alpha for
    ''' phone, Katakana for the reading. Because they use Handles, they also run when Load checks
    ''' the saved default button.
    ''' </summary>
    Private Sub rb_irainame_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_irainame.CheckedChanged
        Me.txt_iraival.Enabled = True

        Me.txt_iraival.Text = ""
        Me.txt_iraival.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txt_iraival.Select()
    End Sub

    Private Sub rb_iraitel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_iraitel.CheckedChanged
        Me.txt_iraival.Enabled = True

        Me.txt_iraival.Text = ""
        Me.txt_iraival.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.txt_iraival.Select()
    End Sub


    Private Sub rb_iraifuri_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_iraifuri.CheckedChanged
        Me.txt_iraival.Enabled = True

        Me.txt_iraival.Text = ""
        Me.txt_iraival.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.txt_iraival.Select()
    End Sub


    Private Sub rb_iraiadd_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_iraiadd.CheckedChanged
        Me.txt_iraival.Enabled = True

        Me.txt_iraival.Text = ""
        Me.txt_iraival.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txt_iraival.Select()
    End Sub

    ''' <summary>
    ''' Enter moves focus to the search button instead of refiltering here, since TextChanged has
    ''' already applied the filter.
    ''' </summary>
    Private Sub txt_iraival_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_iraival.KeyDown
        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.Enter
                Me.cb_search.Select()
        End Select
    End Sub

    Private Sub cb_search_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_search.Click
        If Me.rb_irai.Checked = True Then
            Call Me.set_irai_filter()
        Else
            Call Me.set_todoke_filter()
        End If
    End Sub

    Private Sub set_todoke_filter()
        Dim ls_sibori_key As String = "0"
        Dim ls_sibori_value As String = ""
        Dim ls_filter As String

        If Me.rb_iraiall.Checked = True Then
            ls_sibori_key = "0"
        ElseIf Me.rb_irainame.Checked = True Then
            ls_sibori_key = "1"
        ElseIf Me.rb_iraitel.Checked = True Then
            ls_sibori_key = "2"
        ElseIf Me.rb_iraifuri.Checked = True Then
            ls_sibori_key = "3"
        ElseIf Me.rb_iraiadd.Checked = True Then
            ls_sibori_key = "4"
        End If

        ls_sibori_value = dwescape(Me.txt_iraival.Text) + "%"
        Select Case ls_sibori_key
            Case "0"
                ls_filter = ""
            Case "1"
                ls_filter = " todoke_name like '" & ls_sibori_value & "'"
            Case "2"
                ls_filter = " todoke_tel like '" & ls_sibori_value & "'"
            Case "3"
                ls_filter = " todoke_kana like '" & ls_sibori_value & "'"
            Case "4"
                ls_filter = " todoke_add1 like '" & ls_sibori_value & "'"
        End Select

        Dw_1.SetFilter(ls_filter)
        Dw_1.Filter()

        ' With no filter the search box is emptied. That raises TextChanged, which calls this
        ' method again with the same empty filter.
        If ls_filter = "" Then
            Me.txt_iraival.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Extra condition returned by w_add_siborikomi. Only set_irai_filter ANDs it in. It is cleared
    ''' when 'all' is chosen in set_irai_filter and at the start of cb_add_sibori_Click.
    ''' </summary>
    Dim is_add_filter As String

    Private Sub set_irai_filter()
        Dim ls_sibori_key As String = "0"
        Dim ls_sibori_value As String = ""
        Dim ls_filter As String

        If Me.rb_iraiall.Checked = True Then
            ls_sibori_key = "0"
        ElseIf Me.rb_irainame.Checked = True Then
            ls_sibori_key = "1"
        ElseIf Me.rb_iraitel.Checked = True Then
            ls_sibori_key = "2"
        ElseIf Me.rb_iraifuri.Checked = True Then
            ls_sibori_key = "3"
        ElseIf Me.rb_iraiadd.Checked = True Then
            ls_sibori_key = "4"
        End If

        ' Key "0" skips the typed value and clears is_add_filter, so choosing 'all' also drops the
        ' extra condition.
        ls_sibori_value = dwescape(Me.txt_iraival.Text) + "%"
        Select Case ls_sibori_key
            Case "0"
                ls_filter = ""
                is_add_filter = ""
            Case "1"
                ls_filter = " irai_name like '" & ls_sibori_value & "'"
            Case "2"
                ls_filter = " irai_tel like '" & ls_sibori_value & "'"
            Case "3"
                ls_filter = " irai_kana like '" & ls_sibori_value & "'"
            Case "4"
                ls_filter = " irai_add1 like '" & ls_sibori_value & "'"
        End Select

        ' Wraps the search condition and appends the extra one. With ls_filter " irai_name like
        ' 'A%'" and is_add_filter X, the result is " ( irai_name like 'A%') and X".
        If is_add_filter <> Nothing Or is_add_filter <> "" Then
            ls_filter = " (" & ls_filter & ") and " & is_add_filter
        End If

        Dw_1.SetFilter(ls_filter)
        Dw_1.Filter()

        ' Checking rb_iraiall raises its handler only if it was not already checked.
        If ls_filter = "" Then
            Me.rb_iraiall.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Runs on both check and uncheck. The extra-filter button is enabled only for the requester
    ''' set because only set_irai_filter uses is_add_filter.
    ''' </summary>
    Private Sub rb_irai_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Me.txt_iraival.Text = ""

        Me.cb_add_sibori.Enabled = True
        ' After the object is swapped, the library and transaction are set again before Retrieve
        ' reloads the rows from the database.
        Dw_1.DataWindowObject = "d_export_irai"
        Dw_1.LibraryList = "etc.pbl"
        Dw_1.SetTransaction(SQLCA)

        Dw_1.Retrieve()
    End Sub

    ''' <summary>
    ''' Mirror of rb_irai_CheckedChanged for the delivery-address object, with the extra-filter
    ''' button disabled.
    ''' </summary>
    Private Sub rb_todoke_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.txt_iraival.Text = ""

        Me.cb_add_sibori.Enabled = False
        Dw_1.DataWindowObject = "d_export_todoke"
        Dw_1.LibraryList = "etc.pbl"
        Dw_1.SetTransaction(SQLCA)

        Dw_1.Retrieve()
    End Sub

    Private Sub frm_exportcsv_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ls_cust_siborokomi_kbn As String
        Dim lb_option As c_option

        ' Maximises and repaints the form before the first retrieve.
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized

        Me.Refresh()

        Dw_1.DataWindowObject = "d_export_irai"

        Dw_1.LibraryList = "etc.pbl"
        Dw_1.SetTransaction(SQLCA)

        Dw_1.Retrieve()

        lb_option = New c_option()
        ' SearchKey must run before cust_siborokomi_kbn is read. The values "1" to "4" select
        ' name, phone, reading or address as the default search field, and any other value falls
        ' back to 'all'.
        lb_option.SearchKey()

        ls_cust_siborokomi_kbn = lb_option.cust_siborokomi_kbn

        If ls_cust_siborokomi_kbn = "1" Then
            Me.rb_irainame.Checked = True
        ElseIf ls_cust_siborokomi_kbn = "2" Then
            Me.rb_iraitel.Checked = True
        ElseIf ls_cust_siborokomi_kbn = "3" Then
            Me.rb_iraifuri.Checked = True
        ElseIf ls_cust_siborokomi_kbn = "4" Then
            Me.rb_iraiadd.Checked = True
        Else
            Me.rb_iraiall.Checked = True
            ' rb_iraiall's handler is not attached yet, so the box is disabled here by hand.
            Me.txt_iraival.Enabled = False
        End If

        ' These are attached last so the initial Checked assignments above cannot start another
        ' retrieve.
        AddHandler rb_irai.CheckedChanged, AddressOf Me.rb_irai_CheckedChanged
        AddHandler rb_todoke.CheckedChanged, AddressOf Me.rb_todoke_CheckedChanged
        AddHandler rb_iraiall.CheckedChanged, AddressOf Me.rb_iraiall_CheckedChanged
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If Me.rb_irai.Checked = True Then
            ' The default file name depends on which record set is shown. Cancel returns before
            ' anything is written.
            Me.sfd.FileName = "依頼主.CSV"
        Else
            Me.sfd.FileName = "届け先.CSV"
        End If

        If Me.sfd.ShowDialog() = DialogResult.Cancel Then
            Return
        End If

        Call exportCSV(sfd.FileName)
        MessageBox.Show("保存しました。")
    End Sub

    ''' <summary>
    ''' Writes a header of quoted column Tag values, then one line per row. Every field is quoted
    ''' and followed by a comma, including the last, so two columns tagged A and B give "A","B", on
    ''' the header line.
    ''' </summary>
    Private Sub exportCSV(ByVal filename As String)
        Dim column_count As Integer
        Dim col As Integer = 1
        Dim colcount As Long = 1
        Dim colname, tagname, csvline As String

        csvline = ""
        ' Columns are addressed by number, 1 to this count, through the "#n.name" syntax.
        colcount = Dw_1.GetProperty("DataWindow.Column.Count")

        Do While col <= colcount

            colname = "#" & col.ToString & ".name"
            tagname = Dw_1.Describe(colname)
            csvline = csvline & """" & Dw_1.Describe(tagname & ".Tag") & """"
            csvline = csvline & ","
            col = col + 1
        Loop

        ' False overwrites any existing file. Text is encoded with code page 932.
        Dim swCSV As New System.IO.StreamWriter(filename, False, System.Text.Encoding.GetEncoding(932))
        Try
        swCSV.Write(csvline & ControlChars.CrLf)
        swCSV.Flush()

        ' column_count holds the row number, 1 to RowCount, and is passed as the row to every
        ' GetItem call.
        For column_count = 1 To Dw_1.RowCount
            csvline = ""
            col = 1
            Do While col <= colcount

                Dim coltype As String
                coltype = Dw_1.Describe("#" & col.ToString & ".coltype")
                colname = "#" & col.ToString & ".name"
                tagname = Dw_1.Describe(colname)

                ' Null values become an empty quoted field whatever the column type.
                If Dw_1.IsItemNull(column_count, tagname) Then
                    csvline = csvline & """"""
                Else
                    Dim dtmp As DateTime
                    Dim decTmp As Decimal

                    ' Only the first three letters of coltype decide the format: "char(20)" gives
                    ' "cha" and "decimal(2)" gives "dec". Types such as time fall to Case
                    ' Else and are written as empty quotes.
                    Select Case coltype.ToLower.Substring(0, 3)
                        Case "str", "cha"
                            ' Embedded quotes are doubled so the field stays inside its quotes.
                            csvline = csvline & """" & Dw_1.GetItemString(column_count, tagname).Replace("""", """""") & """"
                        Case "int", "dec", "dou", "lon", "num", "rea", "ulo"
                            decTmp = Dw_1.GetItemDecimal(column_count, tagname)
                            ' Decimal.ToString uses the current culture, so the decimal separator
                            ' follows the machine settings.
                            csvline = csvline & """" & decTmp.ToString & """"
                        Case "dat"
                            dtmp = Dw_1.GetItemDateTime(column_count, tagname)
                            ' Dates use the current culture's default date and time format.
                            csvline = csvline & """" & dtmp.ToString & """"
                        Case Else
                            csvline = csvline & """"""
                    End Select
                End If
                csvline = csvline & ","
                col = col + 1
            Loop
            swCSV.Write(csvline & ControlChars.CrLf)
            swCSV.Flush()
        Next

        Finally
            ' Closing in Finally releases the file even if a GetItem call throws partway through.
            swCSV.Close()
        End Try

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Printing uses a separate layout named after the current object with "_print" appended.
        Dim ds As New Sybase.DataWindow.DataStore("etc.pbl", Dw_1.DataWindowObject + "_print")
        Try
            ' Sharing gives the print layout Dw_1's rows without a second retrieve. If ue_print
            ' throws, ShareDataOff is skipped, but the DataStore is still disposed below.
            Dw_1.ShareData(ds)
            ue_print(ds)
            Dw_1.ShareDataOff()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        ds.Dispose()
    End Sub

    ''' <summary>
    ''' Fills a PrintDialog from the DataStore's page count, then copies the user's choices into the
    ''' DataWindow Print.* properties before printing.
    ''' </summary>
    Private Sub ue_print(ByVal ag_dw As Sybase.DataWindow.DataStore)
        Dim ls_collate As String
        Dim ls_page_range As String
        Dim li_max_page As Integer

        Dim exc As System.Exception
        Dim li_from_page As Integer

        Dim b_Result As Boolean = True

        'Open Print Dialog.
        Dim pd As New PrintDialog()
        Dim pst As New Drawing.Printing.PrinterSettings()
        pd.PrinterSettings = pst
        pd.PrinterSettings.PrintRange = Printing.PrintRange.AllPages
        'set max, min and default page to start with
        'use the pagecount expression if it is present
        'otherwise set to a high number (32767)
        Try
            ' Evaluates pagecount() at the last row to get the total pages.
            li_max_page = Convert.ToInt32(ag_dw.Describe("Evaluate('pagecount()', " + ag_dw.RowCount.ToString + ")"))
        Catch exc
            li_max_page = 32767
        End Try
        pd.PrinterSettings.MaximumPage = li_max_page
        pd.PrinterSettings.MinimumPage = 1
        pd.PrinterSettings.FromPage = 1
        pd.PrinterSettings.ToPage = li_max_page
        pd.AllowPrintToFile = False
        pd.AllowSelection = True
        pd.AllowSomePages = True
        pd.PrinterSettings.Copies = 1
        pd.ShowHelp = True

        'Show the Dialog box. If the result is OK then print the document.

        If pd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            ag_dw.Modify("DataWindow.Print.Copies = " + pd.PrinterSettings.Copies.ToString)

            'determine correct setting for print range (from, to, all)

            Select Case pd.PrinterSettings.PrintRange

                Case Printing.PrintRange.AllPages

                    ls_page_range = ""

                Case Printing.PrintRange.SomePages

                    ' A range of pages 2 to 5 becomes the string "2-5".
                    ls_page_range = pd.PrinterSettings.FromPage.ToString + "-" + pd.PrinterSettings.ToPage.ToString

                Case Printing.PrintRange.Selection

                    'obtain page number for current page

                    Try

                        ' Selection is read as "current page": the last row on the current page is
                        ' passed to page() to get that page's number.
                        li_from_page = Convert.ToInt32(ag_dw.Describe("Datawindow.LastRowOnPage"))

                        ls_page_range = ag_dw.Describe("Evaluate('page()', " + li_from_page.ToString + ")")

                    Catch exc

                        ls_page_range = ""

                    End Try

            End Select

            ' An empty range string prints all pages.
            ag_dw.Modify("DataWindow.Print.Page.Range = '" + ls_page_range + "'")

            'find out whether to tell print to collate

            Select Case (pd.PrinterSettings.Collate)

                Case False

                    ls_collate = "no"

                Case True

                    ls_collate = "yes"

            End Select

            ag_dw.Modify("DataWindow.Print.Collate = " + ls_collate)

            'set printername required to allow docname to print correctly

            ag_dw.Modify("DataWindow.Print.PrinterName = '" + pd.PrinterSettings.PrinterName + "'")

            Try

                ag_dw.Print(True)

            Catch exc

                MessageBox.Show(exc.Message)

            End Try

        End If

        pd.Dispose()

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' is_add_filter is cleared first, so a cancelled dialog leaves no extra condition. On cancel
    ''' the method returns without refiltering, and the cleared value applies from the next
    ''' refilter.
    ''' </summary>
    Private Sub cb_add_sibori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_add_sibori.Click
        is_add_filter = ""
        Dim xx As New w_add_siborikomi()

        xx.ShowDialog()

        If xx.ib_rc = False Then
            xx.Dispose()
            Exit Sub
        End If

        is_add_filter = xx.is_filter
        xx.Dispose()

        If Me.rb_irai.Checked = True Then
            Call Me.set_irai_filter()
        Else
            Call Me.set_todoke_filter()
        End If
    End Sub

    ''' <summary>
    ''' Refilters on every keystroke, and also whenever code clears the box.
    ''' </summary>
    Private Sub txt_iraival_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_iraival.TextChanged
        If Me.rb_irai.Checked = True Then
            Call Me.set_irai_filter()
        Else
            Call Me.set_todoke_filter()
        End If
    End Sub

    Private Sub dw_1_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub dw_1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    End Sub

End Class
