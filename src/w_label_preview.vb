' A window that loads a DataWindow object from a library, retrieves its rows and shows them in
' print preview with zoom and page buttons, then prints through the standard print dialog. On
' load, wf_InitialSetup binds the object and transaction and turns preview on, then ue_query
' retrieves. ib_preview and ii_magnification are shared by the preview toggle, the zoom dialog and
' setpreview. For d_list_customer_label, printing first inserts a chosen number of blank rows at
' the top, which shifts the data down by that many rows, and ii_insrow records the count so the
' next print removes them first.
Imports Sybase.DataWindow
Imports System.Drawing.Printing
Public Class w_label_preview

	Public dw_name As String
	Public dw_library As String
	Public w_title As String
	''' <summary>
	''' Zoom percentage handed to setpreview, 100 unless the zoom dialog supplies another value.
	''' </summary>
	Public ii_magnification As Decimal = 100
	''' <summary>
	''' Starts True because wf_InitialSetup turns preview on before the user can click anything.
	''' </summary>
	Public ib_preview As Boolean = True
	''' <summary>
	''' Count of blank rows the last label print inserted at row 1; they are deleted before new ones
	''' go in, so repeated prints do not pile them up.
	''' </summary>
	Dim ii_insrow As Integer
	Public pap As Drawing.Printing.PaperKind

	Public Sub New()
		MyBase.New()

		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()

		'InitializeComponent() 呼び出しの後で初期化を追加します。

	End Sub

	Private Sub cb_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_close.Click
		Me.Close()
	End Sub

	Private Sub cb_query_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_query.Click
		ue_query()
	End Sub

	Private Sub ue_query()


		Dim ll_rtn As Integer


		' Zero or negative results both show the same no-data message.
		ll_rtn = dw_1.Retrieve()
		If ll_rtn <= 0 Then
			MessageBox.Show("指定された条件に該当するデータが存在しません。")
		End If

	End Sub

	Private Sub cb_preview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_preview.Click
		ue_preview()
	End Sub

	''' <summary>
	''' Switches between preview and normal view; turning preview back on reapplies the stored zoom
	''' with rulers off.
	''' </summary>
	Private Sub ue_preview()

		If ib_preview Then
			dw_1.Modify("datawindow.Print.Preview = No")
			ib_preview = False
		Else
			setpreview(ii_magnification, 0)
			ib_preview = True
		End If
	End Sub

	Private Sub cb_zoom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_zoom.Click
		ue_zoom()
	End Sub

	''' <summary>
	''' Leaves everything unchanged if the dialog reports ib_rt False; otherwise takes its zoom
	''' value and forces preview on.
	''' </summary>
	Private Sub ue_zoom()
		Dim dlg_zoom As New w_zoom

		dlg_zoom.ShowDialog()

		If dlg_zoom.ib_rt = False Then
			dlg_zoom.Dispose()
			Exit Sub
		End If

		ii_magnification = dlg_zoom.ii_zoom

		If IsNothing(ii_magnification) Then
			ii_magnification = 0
		End If

		' A zoom of 0 leaves the display alone.
		If ii_magnification = 0 Then
			dlg_zoom.Dispose()
			Exit Sub
		End If

		dlg_zoom.Dispose()

		setpreview(ii_magnification, 0)
		ib_preview = True

	End Sub

	Private Sub cb_print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_print.Click
		ue_print()
	End Sub

	Private Sub ue_print()
		Dim ls_collate As String
		Dim ls_pagerange As String
		Dim li_page As Integer
		Dim b As Boolean = True
		Dim cnt, cnt2 As Integer

		If dw_name = "d_list_customer_label" Then
			cnt = 1

			Dim dlg_printstart As New w_print_start

			dlg_printstart.ShowDialog()

			If dlg_printstart.ib_rc = False Then
				dlg_printstart.Dispose()
				Exit Sub
			End If

			cnt2 = dlg_printstart.ii_flg
			dlg_printstart.Dispose()

			If ii_insrow > 0 Then
				' Deleting row 1 ii_insrow times removes the earlier blank rows, e.g. 3 inserted
				' means row 1 is deleted three times.
				Do While cnt <= ii_insrow
					dw_1.DeleteRow(1)
					cnt = cnt + 1
				Loop
			End If

			cnt = 1
			' Inserts cnt2 blank rows at the top; a cnt2 of 0 inserts none.
			Do While cnt <= cnt2

				dw_1.InsertRow(1)

				cnt = cnt + 1
			Loop
			ii_insrow = cnt2
		End If

		Dim dlg As New PrintDialog
		Dim printersettings As New PrinterSettings
		Dim pagecnt As Integer

		dlg.PrinterSettings = printersettings
		dlg.PrinterSettings.PrintRange = PrintRange.AllPages
		Try
			' Evaluates pagecount() at the last row to get the total page count; if the result is
			' not a number, 32767 serves as the page bound.
			pagecnt = Convert.ToInt32(dw_1.Describe("Evaluate('pagecount()', " & dw_1.RowCount.ToString() & ")"))
		Catch ex1 As Exception
			pagecnt = 32767
		End Try
		dlg.PrinterSettings.MaximumPage = pagecnt
		dlg.PrinterSettings.MinimumPage = 1
		dlg.PrinterSettings.FromPage = 1
		dlg.PrinterSettings.ToPage = pagecnt
		dlg.AllowPrintToFile = False
		dlg.AllowSelection = True
		dlg.AllowSomePages = True
		dlg.PrinterSettings.Copies = 1
		dlg.ShowHelp = True

		If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then

			' Get the Copy count
			dw_1.Modify("DataWindow.Print.Copies = " & dlg.PrinterSettings.Copies.ToString())

			' Get the print range
			Select Case dlg.PrinterSettings.PrintRange
				Case PrintRange.AllPages
					ls_pagerange = ""
				Case PrintRange.Selection
					' From here, it's really tricky!
					Try
						' Selection becomes the single page holding the last row on the displayed
						' page, so the page in view is printed.
						li_page = Convert.ToInt32(dw_1.Describe("Datawindow.LastRowOnPage"))
						ls_pagerange = dw_1.Describe("Evaluate('page()', " & li_page.ToString() & ")")
					Catch ex1 As Exception
						ls_pagerange = ""
					End Try
				Case PrintRange.SomePages
					ls_pagerange = dlg.PrinterSettings.FromPage.ToString() & "-" & dlg.PrinterSettings.ToPage.ToString()
			End Select
			' An empty range prints all pages.
			dw_1.Modify("DataWindow.Print.Page.Range = '" & ls_pagerange & "'")

			' Determine the collate setting for the printjob
			Select Case dlg.PrinterSettings.Collate
				Case False
					ls_collate = "no"
				' b is always True, so this case matches when collation is on.
				Case b
					ls_collate = "yes"
			End Select
			dw_1.Modify("DataWindow.Print.Collate = " & ls_collate)

			dw_1.Modify("DataWindow.Print.PrinterName = '" & dlg.PrinterSettings.PrinterName() & "'")
			Try
				dw_1.Print(True)
			Catch ex1 As Exception
				MessageBox.Show(ex1.Message)
			End Try
		End If

		' Get rid of it
		dlg.Dispose()
	End Sub

	Private Sub w_base_preview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' Setup must run before ue_query, because Retrieve needs the object and transaction it
		' assigns.
		Me.WindowState = FormWindowState.Maximized
		Me.Refresh()
		wf_InitialSetup()


		ue_query()
	End Sub

	Private Sub wf_InitialSetup()

		Me.Text = w_title

		dw_1.LibraryList = dw_library
		dw_1.DataWindowObject = dw_name
		dw_1.SetTransaction([Global].SQLCA)

		setpreview(ii_magnification, 0)

		Select Case dw_name

			' Both label objects hide the preview and query buttons, so they stay in preview and
			' cannot be retrieved again.
			Case "d_list_customer_label", "d_list_customer_label_18"
				cb_preview.Visible = False
				cb_query.Visible = False

				Exit Select
			Case Else
				Exit Select

		End Select

	End Sub
	' Sets the Preview
	Private Function setpreview(ByVal ai_zoom As Decimal, ByVal ai_rulers As Integer) As Boolean
		' Zoom above 32000 is clamped, e.g. 50000 becomes 32000. Rulers are off for 0 and on for
		' 1. The function always returns True.
		Dim ls_rt As String
		Dim ls_ruler As String

		' Turn on the preview in the DataWindow object
		dw_1.Modify("datawindow.Print.Preview = Yes")
		ls_rt = dw_1.Describe("datawindow.Print.Preview = Yes")

		If ai_zoom > 32000 Then ai_zoom = 32000

		' Modify the Preview.Zoom property
		dw_1.Modify("datawindow.Print.Preview.Zoom = " & ai_zoom.ToString())

		' Modify the Preview.Rulers property
		Select Case ai_rulers
			Case 0
				ls_ruler = "no"
			Case 1
				ls_ruler = "yes"
		End Select
		dw_1.Modify("datawindow.Print.Preview.Rulers = " & ls_ruler)

		Return True
	End Function

	Private Sub cb_top_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_top.Click
		' Any scroll failure is swallowed, and the other page buttons below do the same.
		Try
			dw_1.Scroll(ScrollAction.FirstPage)
		Catch ex As Exception

		End Try
	End Sub
	Private Sub cb_front_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_front.Click
		Try
			dw_1.Scroll(ScrollAction.PriorPage)
		Catch ex As Exception

		End Try
	End Sub
	Private Sub cb_next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_next.Click
		Try
			dw_1.Scroll(ScrollAction.NextPage)
		Catch ex As Exception

		End Try
	End Sub
	Private Sub cb_last_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_last.Click
		Try
			dw_1.Scroll(ScrollAction.LastPage)
		Catch ex As Exception

		End Try
	End Sub

End Class
