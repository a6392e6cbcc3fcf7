' Prints delivery slips for the current requester and handles the main form's panel switching,
' record navigation and search filters. wf_prt_denpyo takes the flagged rows of dw_2 (kbn "1") or
' dw_3 (kbn "2") and gets print options from the w_print_denpyo dialog. It loads the company and
' requester data and sends one row at a time to DenPrint.f_get_print_exe. After each printed row
' it either writes a history row through create_rireki and clears dw_2's print flags, or marks and
' saves dw_3 rows. The panel buttons set the shared irai_id from the current dw_1 row before
' reloading dw_2 or dw_3, and wf_todoke_rowchangupd runs whenever a dw_2 row is left. The text
' boxes turn the chosen search field into a DataWindow LIKE filter.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports Sybase.DataWindow

Partial Public Class w_main
	Inherits System.Windows.Forms.Form

	Sub wf_prt_denpyo(ByVal kbn As String)

		Dim ll_row As Integer
		Dim ll_syohinrec As Long
		Dim lc_irai As c_irai
		Dim lc_syohin As c_syohin
		Dim lw_denpyo As w_print_denpyo
		Dim lc_company As c_company
		Dim lds_data As DataWindowControl
		Dim ls_emsg As String

		Dim ls_op1, ls_op2, ls_op3, ls_op4, ls_op5 As String
		Dim lstr_company As str_print
		Dim lstr_todoke As str_print
		Dim lstr_irai As str_print
		Dim lstr_syohin As str_syohin_print

		Dim ls_srv_kbn As String
		Dim ll_todoke As Long
		Dim lb_syo As Boolean
		Dim li_sutyou As Short
		Dim ls_denpyo_type As String
		Dim ls_result As String
		Dim ls_mid As String
		Dim lc_dwdat As Date
		Dim ll_edp1, ll_edp2 As Long
		Dim ls_syo1, ls_syo2 As String

		If kbn = "1" Then
			lds_data = dw_2
			ls_emsg = "印刷の選択がされていないか、枚数が選択されていません。"
		Else
			lds_data = dw_3
			ls_emsg = "印刷対象となるデータがありません。"
		End If

		If lds_data.RowCount <= 0 Then
			MessageBox.Show("印刷の対象となるデータがありません。")
			Return
		End If

		' Only row 1's prt_exe is tested; "0" there stops the method with the message chosen for
		' kbn.
		If lds_data.GetItemString(1, "prt_exe") = "0" Then
			MessageBox.Show(ls_emsg)
			Return
		End If

		' The dialog gets the source DataWindow, irai_id and kbn and blocks until closed; ib_rc
		' False ends the method without printing.
		lw_denpyo = New w_print_denpyo
		lw_denpyo.dw_tyumon = lds_data
		lw_denpyo.il_iraiid = irai_id
		lw_denpyo.is_kbn = kbn
		lw_denpyo.ShowDialog()

		If lw_denpyo.ib_rc = False Then

			lw_denpyo.Dispose()
			Return
		End If
		' The options are compared with "1" below: op1 writes history, op2 prints zero-padded ids,
		' op3 loads the company, op4 fixes the date and op5 sets lb_syo.
		ls_op1 = lw_denpyo.is_op1
		ls_op2 = lw_denpyo.is_op2
		ls_op3 = lw_denpyo.is_op3
		ls_op4 = lw_denpyo.is_op4
		ls_op5 = lw_denpyo.is_op5

		ls_denpyo_type = lw_denpyo.is_dentype
		lw_denpyo.Dispose()

		' Pending dw_3 edits are saved before printing; a failure rolls back and shows the error,
		' but printing still goes on.
		If kbn = "2" Then
			dw_3.AcceptText()

			Try
				dw_3.UpdateData(True, False)
				SQLCA.Commit()
				dw_3.ResetUpdateStatus()
			Catch ex As Exception
				MessageBox.Show(ex.ToString, "更新エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
				SQLCA.Rollback()
			End Try
		End If

		' lstr_company is only filled here, which is why it is chosen as sender only when op3 is
		' also "1".
		If ls_op3 = "1" Then

			lc_company = New c_company

			If lc_company.SearchKey Then
			Else
				MessageBox.Show("自社情報の取得に失敗しました。")
				Return
			End If
			lstr_company.id = ""
			lstr_company.name1 = lc_company.daihyo_name
			lstr_company.yagou = lc_company.company_name
			lstr_company.kana = ""
			lstr_company.zip = lc_company.company_zip
			lstr_company.address1 = lc_company.company_add1
			lstr_company.address2 = lc_company.company_add2
			lstr_company.tel = lc_company.company_tel
			lstr_company.fax = lc_company.company_fax
		End If

		lc_irai = New c_irai

		If lc_irai.searchkey(irai_id) Then
		Else
			MessageBox.Show("依頼主情報の取得に失敗しました。")
			Return
		End If
		' Format pads to seven digits, e.g. 1234 gives "0001234"; longer ids print in full.
		If ls_op2 = "1" Then
			lstr_irai.id = Format(irai_id, "0000000")
		Else
			lstr_irai.id = ""
		End If
		lstr_irai.name1 = lc_irai.irai_name
		lstr_irai.yagou = lc_irai.irai_name2
		lstr_irai.kana = lc_irai.irai_kana
		lstr_irai.zip = lc_irai.irai_zip
		lstr_irai.address1 = lc_irai.irai_add1
		lstr_irai.address2 = lc_irai.irai_add2
		lstr_irai.tel = lc_irai.irai_tel
		lstr_irai.fax = lc_irai.irai_fax


		For ll_row = 1 To lds_data.RowCount

			' Only rows whose prt_ok equals 1 are printed; other rows are left untouched.
			If lds_data.GetItemDouble(ll_row, "prt_ok") = 1 Then
				If kbn = "1" Then
					ll_todoke = CType(lds_data.GetItemDouble(ll_row, "id"), Long)
				Else
					ll_todoke = CType(lds_data.GetItemDouble(ll_row, "todoke_id"), Long)
				End If

				If ls_op2 = "1" Then
					lstr_todoke.id = Format(ll_todoke, "0000000")
				Else
					lstr_todoke.id = ""
				End If
				' Each column is read in its own Try, so a failed read blanks only that field
				' instead of stopping the row.
				Try
					lstr_todoke.name1 = lds_data.GetItemString(ll_row, "todoke_name")
				Catch ex As Exception
					lstr_todoke.name1 = ""
				End Try
				Try
					lstr_todoke.yagou = lds_data.GetItemString(ll_row, "todoke_name2")
				Catch ex As Exception
					lstr_todoke.yagou = ""
				End Try
				Try
					lstr_todoke.kana = lds_data.GetItemString(ll_row, "todoke_kana")
				Catch ex As Exception
					lstr_todoke.kana = ""
				End Try
				Try
					lstr_todoke.zip = lds_data.GetItemString(ll_row, "todoke_zip")
				Catch ex As Exception
					lstr_todoke.zip = ""
				End Try
				Try
					lstr_todoke.address1 = lds_data.GetItemString(ll_row, "todoke_add1")
				Catch ex As Exception
					lstr_todoke.address1 = ""
				End Try

				Try
					lstr_todoke.address2 = lds_data.GetItemString(ll_row, "todoke_add2")
				Catch ex As Exception
					lstr_todoke.address2 = ""
				End Try
				Try
					lstr_todoke.tel = lds_data.GetItemString(ll_row, "todoke_tel")
				Catch ex As Exception
					lstr_todoke.tel = ""
				End Try
				Try
					lstr_todoke.fax = lds_data.GetItemString(ll_row, "todoke_fax")
				Catch ex As Exception
					lstr_todoke.fax = ""
				End Try

				' The fixed date 1900/01/01 replaces uketuke_dt when op4 is "1" and is also the
				' fallback when the read fails.
				If ls_op4 = "1" Then
					lstr_syohin.kibobi = DateTime.Parse("1900/01/01")
				Else
					Try
						lstr_syohin.kibobi = lds_data.GetItemDateTime(ll_row, "uketuke_dt")
					Catch ex As Exception
						lstr_syohin.kibobi = DateTime.Parse("1900/01/01")
					End Try

				End If

				' These fields are cleared on every row because lstr_syohin is declared once and
				' reused for all rows.
				lstr_syohin.juryo = ""
				lstr_syohin.kikaku = ""
				lstr_syohin.lcd = ""
				Try
					lstr_syohin.memo = lds_data.GetItemString(ll_row, "biko")
				Catch ex As Exception
					lstr_syohin.memo = ""
				End Try

				lstr_syohin.rcd = ""

				lc_syohin = New c_syohin
				Try

					ll_syohinrec = CType(lds_data.GetItemDouble(ll_row, "syohin_id1"), Long)

					' A failed product lookup stops the loop, including for rows not yet
					' printed. For kbn "2" the save after the loop still runs, so denpyo_flg
					' changes on earlier rows are kept. An exception in this block only blanks
					' the product fields.
					If lc_syohin.searchkey(ll_syohinrec) Then
					Else
						MessageBox.Show("商品情報の取得に失敗しました。")
						Exit For
					End If
					' The three names are joined with no separator.
					lstr_syohin.hinmei = lc_syohin.hinsyu_name & lc_syohin.tokyu_name & lc_syohin.keitai_name
					lstr_syohin.tanka = ""

					' CType rounds the Double to the nearest Long (ties to even, so 2.5 gives 2),
					' and "####0" turns 12 into "12" and 0 into "0".
					lstr_syohin.suryo = Format(CType(lds_data.GetItemDouble(ll_row, "syohin_su1"), Long), "####0")

				Catch ex As Exception
					lstr_syohin.hinmei = ""
					lstr_syohin.tanka = ""
					lstr_syohin.suryo = ""
				End Try
				' The second product reuses lc_syohin; an exception here blanks only the second
				' line and keeps the first.
				Try
					ll_syohinrec = CType(lds_data.GetItemDouble(ll_row, "syohin_id2"), Long)

					If lc_syohin.searchkey(ll_syohinrec) Then
					Else
						MessageBox.Show("商品情報の取得に失敗しました。")
						Exit For
					End If
					lstr_syohin.hinmei2 = lc_syohin.hinsyu_name & lc_syohin.tokyu_name & lc_syohin.keitai_name
					lstr_syohin.tanka2 = ""
					lstr_syohin.suryo2 = Format(CType(lds_data.GetItemDouble(ll_row, "syohin_su2"), Long), "####0")


				Catch ex As Exception
					lstr_syohin.hinmei2 = ""
					lstr_syohin.tanka2 = ""
					lstr_syohin.suryo2 = ""
				End Try


				li_sutyou = CType(lds_data.GetItemDouble(ll_row, "print_su"), Short)

				If ls_op5 = "1" Then
					lb_syo = True
				Else
					lb_syo = False
				End If
				' A failed read gives "0", which makes the requester the sender.
				Try
					ls_srv_kbn = lds_data.GetItemString(ll_row, "irai_kbn")
				Catch ex As Exception
					ls_srv_kbn = "0"
				End Try

				' Example: irai_kbn "1" with op3 "1" prints the company as sender; with op3 "0"
				' the requester is used, because lstr_company was never filled.
				If (ls_srv_kbn = "1") And (ls_op3 = "1") Then

					ls_result = DenPrint.f_get_print_exe(ls_denpyo_type, lstr_todoke, lstr_company, lstr_syohin, li_sutyou, lb_syo)
				Else
					ls_result = DenPrint.f_get_print_exe(ls_denpyo_type, lstr_todoke, lstr_irai, lstr_syohin, li_sutyou, lb_syo)

				End If

				' Any result other than "ok" stops the loop; rows handled earlier keep their flag
				' changes.
				If ls_result <> "ok" Then
					MessageBox.Show("印刷発行の呼び出しに失敗しました。", "確認")
					Exit For
				End If

				If kbn = "1" Then
					If ls_op1 = "1" Then
						Try
							' Only the date part is kept, so the history row carries no time of
							' day.
							lc_dwdat = dw_2.GetItemDateTime(ll_row, "uketuke_dt")
							lc_dwdat = lc_dwdat.Date
						Catch ex As Exception
							lc_dwdat = DateTime.Parse("1900/01/01")
						End Try
						Try
							ll_edp1 = CType(dw_2.GetItemDouble(ll_row, "syohin_id1"), Long)
						Catch ex As Exception
							ll_edp1 = 0
						End Try
						Try
							ll_edp2 = CType(dw_2.GetItemDouble(ll_row, "syohin_id2"), Long)
						Catch ex As Exception
							ll_edp2 = 0
						End Try

						Try
							ls_mid = dw_2.GetItemString(ll_row, "biko")
						Catch ex As Exception
							ls_mid = ""
						End Try
						Try
							ls_syo1 = dw_2.GetItemString(ll_row, "syohin_name1")
						Catch ex As Exception
							ls_syo1 = ""
						End Try
						Try
							ls_syo2 = dw_2.GetItemString(ll_row, "syohin_name2")
						Catch ex As Exception
							ls_syo2 = ""
						End Try
						' Each printed row gets its own transaction on theConnection. OleDb binds
						' parameters by position, so their order must match create_rireki's
						' parameter list.
						Dim lc_cmd As OleDbCommand
						lc_cmd = New OleDbCommand

						lc_cmd.Connection = theConnection
						lc_cmd.Transaction = lc_cmd.Connection.BeginTransaction
						lc_cmd.CommandType = CommandType.StoredProcedure
						lc_cmd.CommandText = "create_rireki"
						lc_cmd.Parameters.Clear()
						lc_cmd.Parameters.Add("@irai_id", CType(irai_id, Long))
						lc_cmd.Parameters.Add("@todoke_id", CType(dw_2.GetItemDouble(ll_row, "id"), Long))
						lc_cmd.Parameters.Add("@uke_dt", lc_dwdat)
						lc_cmd.Parameters.Add("@syo_id1", CType(ll_edp1, Long))
						lc_cmd.Parameters.Add("@syo_su1", CType(dw_2.GetItemDouble(ll_row, "syohin_su1"), Double))
						lc_cmd.Parameters.Add("@syo_id2", CType(ll_edp2, Long))
						lc_cmd.Parameters.Add("@syo_su2", CType(dw_2.GetItemDouble(ll_row, "syohin_su2"), Double))
						lc_cmd.Parameters.Add("@w_flg", dw_2.GetItemString(ll_row, "w_flg"))
						lc_cmd.Parameters.Add("@biko", ls_mid)
						lc_cmd.Parameters.Add("@syohin_name1", ls_syo1)
						lc_cmd.Parameters.Add("@syohin_name2", ls_syo2)

						Try
							' On failure the row's transaction is rolled back and the whole method
							' returns, so this row's print flags stay set and later rows are not
							' printed.
							lc_cmd.ExecuteNonQuery()
						Catch ex As Exception
							lc_cmd.Transaction.Rollback()
							MessageBox.Show("発送履歴の作成に失敗しました。" & vbCrLf & ex.Message, "エラー")
							Return
						End Try
						lc_cmd.Transaction.Commit()

					End If
					' The print marks are cleared only in dw_2's buffer; this method does not save
					' dw_2.
					dw_2.SetItemString(ll_row, "print_flg", "0")
					dw_2.SetItemDecimal(ll_row, "print_su", 0)
				Else
					' This mark is written to the database by the save after the loop.
					dw_3.SetItemString(ll_row, "denpyo_flg", "1")

				End If
			End If

		Next
		' Saves the denpyo_flg marks set in the loop. It is also reached when the loop stops
		' early, so rows already printed keep their marks.
		If kbn = "2" Then
			dw_3.AcceptText()

			Try
				dw_3.UpdateData(True, False)
				SQLCA.Commit()
				dw_3.ResetUpdateStatus()
			Catch ex As Exception
				MessageBox.Show(ex.ToString, "更新エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
				SQLCA.Rollback()
			End Try
		End If


	End Sub

	''' <summary>
	''' Sends the current dw_2 row to wf_todoke_rowchangupd before the panel is hidden, then shows
	''' Panel1.
	''' </summary>
	Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_irainusi.Click
		If dw_2.CurrentRow > 0 Then
			wf_todoke_rowchangupd(dw_2.CurrentRow)
		End If

		cb_todokesaki.BackColor = SystemColors.Control
		cb_todokesaki.ForeColor = SystemColors.ControlText

		cb_irainusi.BackColor = Color.DarkGreen
		cb_irainusi.ForeColor = Color.White

		cb_kiroku.BackColor = SystemColors.Control
		cb_kiroku.ForeColor = SystemColors.ControlText

		' Each panel switch gives one panel Visible with Dock Fill and hides the other two with
		' Dock None; the active button is DarkGreen on White.
		Panel1.Dock = System.Windows.Forms.DockStyle.Fill
		Panel1.Visible = True
		Panel2.Visible = False
		Panel2.Dock = System.Windows.Forms.DockStyle.None
		Panel16.Visible = False
		Panel16.Dock = System.Windows.Forms.DockStyle.None

	End Sub

	Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Application.Exit()

	End Sub


	''' <summary>
	''' Runs for three events. At least one dw_1 row is required; irai_id is taken from the current
	''' row and is later read by wf_prt_denpyo.
	''' </summary>
	Private Sub cb_todokesaki_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_todokesaki.Click, dw_1.DoubleClick, Button1.Click
		If dw_1.RowCount < 1 Then
			MessageBox.Show("依頼主を選択してください。")
			Return
		End If
		irai_id = CType(dw_1.GetItemDouble(dw_1.CurrentRow, "id"), Long)
		dw_2_retrieve()
		' Clears any dw_3 filter; errors from this are ignored.
		Try
			dw_3.SetFilter("")
			dw_3.Filter()
		Catch ex As Exception

		End Try


		cb_irainusi.BackColor = SystemColors.Control
		cb_irainusi.ForeColor = SystemColors.ControlText

		cb_todokesaki.BackColor = Color.DarkGreen
		cb_todokesaki.ForeColor = Color.White

		cb_kiroku.BackColor = SystemColors.Control
		cb_kiroku.ForeColor = SystemColors.ControlText

		Panel2.Visible = True
		Panel2.Dock = System.Windows.Forms.DockStyle.Fill
		Panel1.Visible = False
		Panel1.Dock = System.Windows.Forms.DockStyle.None
		Panel16.Visible = False
		Panel16.Dock = System.Windows.Forms.DockStyle.None
		' Focus moves to the search box unless the "all" option is checked.
		If rb_todoall.Checked = True Then

		ElseIf rb_todoname.Checked = True Then
			txt_todoval.Select()
		ElseIf rb_todotel.Checked = True Then
			txt_todoval.Select()
		ElseIf rb_todohuri.Checked = True Then
			txt_todoval.Select()
		ElseIf rb_todoadd.Checked = True Then
			txt_todoval.Select()
		End If

	End Sub

	''' <summary>
	''' Unlike cb_todokesaki_Click, it first hands the current dw_2 row to wf_todoke_rowchangupd,
	''' then loads dw_3 for the current requester.
	''' </summary>
	Private Sub cb_kiroku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_kiroku.Click
		If dw_2.CurrentRow > 0 Then
			wf_todoke_rowchangupd(dw_2.CurrentRow)
		End If

		If dw_1.RowCount < 1 Then
			MessageBox.Show("依頼主を選択してください。")
			Return
		End If
		irai_id = CType(dw_1.GetItemDouble(dw_1.CurrentRow, "id"), Long)

		dw_3_retrieve()

		cb_todokesaki.BackColor = SystemColors.Control
		cb_todokesaki.ForeColor = SystemColors.ControlText
		cb_irainusi.BackColor = SystemColors.Control
		cb_irainusi.ForeColor = SystemColors.ControlText

		cb_kiroku.BackColor = Color.DarkGreen
		cb_kiroku.ForeColor = Color.White
		Panel16.Dock = System.Windows.Forms.DockStyle.Fill
		Panel16.Visible = True
		Panel2.Visible = False
		Panel2.Dock = System.Windows.Forms.DockStyle.None
		Panel1.Visible = False
		Panel1.Dock = System.Windows.Forms.DockStyle.None

	End Sub

	''' <summary>
	''' CurrentRowNumber is the row being left; 0 or less means no row had focus.
	''' </summary>
	Private Sub dw_2_RowFocusChanging(ByVal sender As Object, ByVal e As Sybase.DataWindow.RowFocusChangingEventArgs) Handles dw_2.RowFocusChanging
		If e.CurrentRowNumber <= 0 Then
			Return
		End If
		wf_todoke_rowchangupd(e.CurrentRowNumber)
	End Sub

	Private Sub txt_iraival_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_iraival.TextChanged
		Dim ls_kbn As String

		Dim ls_val, ls_filter As String
		' ls_kbn starts at "0", so ls_filter is assigned even when no option is checked, and in
		' that case the filter is empty.
		ls_kbn = "0"
		ls_val = ""
		If rb_iraiall.Checked = True Then
			ls_kbn = "0"
		ElseIf rb_irainame.Checked Then
			ls_kbn = "1"
		ElseIf rb_iraitel.Checked Then
			ls_kbn = "2"
		ElseIf rb_iraifuri.Checked Then
			ls_kbn = "3"
		ElseIf rb_iraiadd.Checked Then
			ls_kbn = "4"
		ElseIf rb_tyukai.Checked Then
			ls_kbn = "5"
		ElseIf rb_memo.Checked Then
			ls_kbn = "6"
		End If
		' The escaped text is wrapped in % for a substring match; empty text gives "%".
		If txt_iraival.Text = "" Then
			ls_val = "%"
		Else
			ls_val = "%" & dwescape(txt_iraival.Text) & "%"
		End If
		' Example: text "03" with rb_iraitel checked gives " irai_tel like '%03%'".
		Select Case ls_kbn
			Case "0"
				ls_filter = ""
			Case "1"
				ls_filter = " irai_name like '" & ls_val & "'"

			Case "2"
				ls_filter = " irai_tel like '" & ls_val & "'"

			Case "3"
				ls_filter = " irai_kana like '" & ls_val & "'"

			Case "4"
				ls_filter = " irai_add1 like '" & ls_val & "'"
			Case "5"
				ls_filter = " tyukaisya like '" & ls_val & "'"

			Case "6"
				ls_filter = " irai_memo like '" & ls_val & "'"

		End Select
		set_irai_filter(ls_filter)

	End Sub

	''' <summary>
	''' Same as txt_iraival_TextChanged, but for dw_2's columns, with the memo option filtering on
	''' memo1.
	''' </summary>
	Private Sub txt_todoval_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_todoval.TextChanged
		Dim ls_kbn As String

		Dim ls_val, ls_filter As String
		ls_kbn = "0"
		ls_val = ""
		If rb_todoall.Checked = True Then
			ls_kbn = "0"
		ElseIf rb_todoname.Checked Then
			ls_kbn = "1"
		ElseIf rb_todotel.Checked Then
			ls_kbn = "2"
		ElseIf rb_todohuri.Checked Then
			ls_kbn = "3"
		ElseIf rb_todoadd.Checked Then
			ls_kbn = "4"
		ElseIf rb_todomemo.Checked Then
			ls_kbn = "5"
		End If
		If txt_todoval.Text = "" Then
			ls_val = "%"
		Else
			ls_val = "%" & dwescape(txt_todoval.Text) & "%"
		End If
		Select Case ls_kbn
			Case "0"
				ls_filter = ""
			Case "1"
				ls_filter = " todoke_name like '" & ls_val & "'"

			Case "2"
				ls_filter = " todoke_tel like '" & ls_val & "'"
			Case "3"
				ls_filter = " todoke_kana like '" & ls_val & "'"
			Case "4"
				ls_filter = " todoke_add1 like '" & ls_val & "'"
			Case "5"
				ls_filter = " memo1 like '" & ls_val & "'"

		End Select
		set_todoke_filter(ls_filter)
	End Sub

	Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
		Me.Close()

	End Sub


	''' <summary>
	''' Moves up one requester and reloads its data without changing panels; e.g. row 3 becomes row
	''' 2, and row 1 or below shows a message.
	''' </summary>
	Private Sub b_irai_pre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b_irai_pre.Click
		Dim ll_row As Integer
		ll_row = dw_1.CurrentRow

		If ll_row <= 1 Then
			MessageBox.Show("最前行です。")
			Return
		End If

		ll_row = ll_row - 1

		dw_1.SetRow(ll_row)
		' In a DataWindow, SelectRow with row 0 clears the selection on every row, so only the new
		' row stays highlighted.
		dw_1.SelectRow(0, False)
		dw_1.SelectRow(ll_row, True)
		irai_id = CType(dw_1.GetItemDouble(ll_row, "id"), Long)
		dw_2_retrieve()
		Try
			dw_3.SetFilter("")
			dw_3.Filter()
		Catch ex As Exception

		End Try

	End Sub

	''' <summary>
	''' Moves down one requester; the current row equal to RowCount shows a message instead.
	''' </summary>
	Private Sub b_irai_next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b_irai_next.Click
		Dim ll_row As Integer
		ll_row = dw_1.CurrentRow

		If ll_row = dw_1.RowCount Then
			MessageBox.Show("最終行です。")
			Return
		End If

		ll_row = ll_row + 1

		dw_1.SetRow(ll_row)
		dw_1.SelectRow(0, False)
		dw_1.SelectRow(ll_row, True)
		irai_id = CType(dw_1.GetItemDouble(ll_row, "id"), Long)
		dw_2_retrieve()
		Try
			dw_3.SetFilter("")
			dw_3.Filter()
		Catch ex As Exception

		End Try
	End Sub
End Class

''' <summary>
''' Field order and types follow the Win32 PRINTER_INFO_2 layout (pointers as IntPtr, DWORDs as
''' UInt32), so reordering fields would break marshaling.
''' </summary>
Public Structure PRINTER_INFO_2
	Dim pServerName As String   ' サーバー名。NULLは、ローカルコンピュータを表す。

	Dim pPrinterName As String   ' プリンター名
	Dim pShareName As String   ' 共有名
	Dim pPortName As String   ' ポート名
	Dim pDriverName As String   ' ドライバー名
	Dim pComment As String   ' コメント
	Dim pLocation As String   ' 設定場所は Windows 9x の情報
	Dim pDevMode As IntPtr ' 既定値（印刷の向きなど）
	Dim pSepFile As String   ' Windows NT のみ。区切りページ
	Dim pPrintProcessor As String   ' 印刷プロセッサ
	Dim pDatatype As String   ' 印刷時のフォーマット
	Dim pParameters As String   '印刷プロセッサに渡すパラメーター
	Dim pSecurityDescriptor As IntPtr ' Windows NT のみ。セキュリティ

	Dim Attributes As UInt32    ' 印刷アトリビュート。

	Dim Priority As UInt32    ' Windows NT のみ。優先度

	Dim DefaultPriority As UInt32    ' Windows NT のみ。

	Dim StartTime As UInt32

	Dim UntilTime As UInt32

	Dim Status As UInt32      ' プリンタの状態。

	Dim cJobs As UInt32      ' 未処理の印刷ジョブ数

	Dim AveragePPM As UInt32    ' 1 分当たりに印刷できる平均ページ数
End Structure
''' <summary>
''' Holds one address block; wf_prt_denpyo fills it for the company, the requester and each
''' recipient.
''' </summary>
Public Structure str_print
	Dim zip As String
	Dim address1 As String
	Dim address2 As String
	Dim yagou As String
	Dim tel As String
	Dim fax As String
	Dim name1 As String
	Dim kana As String
	Dim id As String
	Dim irai_visble As String
End Structure
''' <summary>
''' Holds the item data for one slip with two product lines; wf_prt_denpyo leaves soryo, hasoubi and
''' denban at their defaults.
''' </summary>
Public Structure str_syohin_print
	Dim kibobi As Date
	Dim hinmei As String
	Dim juryo As String
	Dim memo As String
	Dim lcd As String
	Dim rcd As String
	Dim kikaku As String
	Dim tanka As String
	Dim suryo As String
	Dim hinmei2 As String
	Dim tanka2 As String
	Dim suryo2 As String
	Dim soryo As String
	Dim hasoubi As Date
	Dim denban As String
End Structure
