' Ｖ３データ移行: Ver.3 のデータファイル (ODB_CONECTION) を ds_conversion に読み込み、今のデータベース (odb_sql) の
' 依頼主 (m_irainusi)・届け先 (m_todokesaki)・商品 (m_hinmei/m_hinsyu/m_syohin)・配達記録 (buy) に一つのトランザクションで追加する。
' 読む Ver.3 の表 (ds_conversion の表と同名) と列:
'   IRAI_NIN  (依頼人) IRAI_ID, IRAI_NAME, IRAI_KANA, IRAI_ZIP, IRAI_ADD1, IRAI_ADD2, IRAI_TEL, IRAI_FAX, BIKO
'   NIUKE_NIN (荷受人) IRAI_ID, NIUKE_NAME, NIUKE_KANA, NIUKE_ZIP, NIUKE_ADD1, NIUKE_ADD2, NIUKE_TEL
'   HINMEI    (品名)   HINMEI, KIKAKU, TANKA
'   URIAGE    (売上)   IRAI_ID, GAPI, NIUKE_NAME, HINMEI, KIKAKU, JURYO, SU, TANKA, KIN, ZEI
Partial Public Class frm_conversion

    ''' <summary>
    ''' Clears the status label and progress bar so the form opens with no leftover text from the
    ''' designer.
    ''' </summary>
    Private Sub frm_conversion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lbl_SYORI.Text = ""
        pg_progress.Value = 0
    End Sub

    Private Sub cb_fileopen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_fileopen.Click
        If ofd_fileopen.ShowDialog = Windows.Forms.DialogResult.OK Then
            txt_filename.Text = ofd_fileopen.FileName
        End If
    End Sub

    Private Sub cb_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_close.Click
        Me.Close()
    End Sub

    Private Sub cb_exec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_exec.Click

        ' Only existence is checked here; a file that is not a readable Ver.3 database fails later
        ' inside wf_conversion and is reported by the Catch below.
        If Not IO.File.Exists(txt_filename.Text) Then
            MessageBox.Show("指定されたＶ３のデータファイルは見つかりません。")
            Exit Sub
        End If

        If MessageBox.Show("Ｖ３データの移行を開始します。", "開始", MessageBoxButtons.YesNo) = DialogResult.No Then
            Exit Sub
        End If

        Dim ls_msg As String
        ' The button stays disabled while the migration runs, and the Finally re-enables it even
        ' on failure; ls_msg is shown only when wf_conversion returned normally.
        cb_exec.Enabled = False
        Try
            ls_msg = wf_conversion()
        Catch exp As Exception
            lbl_SYORI.Text = "移行を取り消しました。"
            MessageBox.Show("Ｖ３データの移行に失敗しました。" & vbNewLine & exp.Message)
            Exit Sub
        Finally
            cb_exec.Enabled = True
        End Try

        MessageBox.Show(ls_msg, "完了しました。")

    End Sub

    ' 移行の本体。移した件数の報告を返す。失敗すれば何も書かずに例外を返す。
    Public Function wf_conversion() As String
        ' ds must be lds_conversion itself, because wf_todoke adds its rows to lds_conversion
        ' directly and the adapters below update ds.
        Dim ds As ds_conversion = lds_conversion
        Dim irai As New Hashtable, todoke As New Hashtable, hinsyu As New Hashtable, syohin As New Hashtable

        ' Emptying the dataset first means rows from an earlier run are not inserted a second
        ' time, and the counts reported at the end cover this file only.
        ds.Clear()
        ODB_CONECTION.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & txt_filename.Text
        odb_sql.ConnectionString = modCommon.getConnStr

        lbl_SYORI.Text = "Ｖ３データを読み込んでいます。"
        Me.Refresh()
        ' The Ver.3 connection is open only while the four tables are filled, and the Finally
        ' closes it even if a Fill throws.
        ODB_CONECTION.Open()
        Try
            adp_irainin.Fill(ds)
            adp_niukenin.Fill(ds)
            adp_hinmei.Fill(ds)
            adp_uriage.Fill(ds)
        Finally
            ODB_CONECTION.Close()
        End Try
        pg_progress.Value = 0
        ' One step per sender, recipient and sale row, and two per product row (one pass builds
        ' categories, one inserts products), plus 1 so the bar reaches its end only after commit;
        ' e.g. 10 senders, 20 recipients, 5 products and 100 sales give 10+20+10+100+1 = 141.
        pg_progress.Maximum = ds.IRAI_NIN.Rows.Count + ds.NIUKE_NIN.Rows.Count + 2 * ds.HINMEI.Rows.Count + ds.URIAGE.Rows.Count + 1

        odb_sql.Open()
        Dim tr As OleDb.OleDbTransaction = odb_sql.BeginTransaction
        Try
            ' With OleDb a command run on a connection that has a pending transaction must carry
            ' that transaction, so these commands are bound to tr before any Update.
            For Each cmd As OleDb.OleDbCommand In New OleDb.OleDbCommand() {OleDbInsertCommand3, OleDbInsertCommand6, OleDbInsertCommand7, OleDbInsertCommand10}
                cmd.Transaction = tr
            Next

            ' 依頼人 → 依頼主。新しい id は INSERT が返す。
            For Each r As ds_conversion.IRAI_NINRow In ds.IRAI_NIN
                Dim s As ds_conversion.IRAI_NINSQLRow = ds.IRAI_NINSQL.NewIRAI_NINSQLRow
                For Each c As String In New String() {"IRAI_NAME", "IRAI_KANA", "IRAI_ZIP", "IRAI_ADD1", "IRAI_ADD2", "IRAI_TEL", "IRAI_FAX"}
                    ' The Ver.3 and new tables share these column names, so values are copied by
                    ' name.
                    s(c) = r(c)
                Next
                s("MEMO") = r("BIKO")
                ' OLD_ID keeps the Ver.3 id so the mapping below can translate sales and
                ' recipients to the new sender id.
                s("OLD_ID") = r("IRAI_ID")
                ds.IRAI_NINSQL.AddIRAI_NINSQLRow(s)
                wf_step("依頼主")
            Next
            adp_iraisql.Update(ds)
            For Each s As ds_conversion.IRAI_NINSQLRow In ds.IRAI_NINSQL
                ' irai maps each Ver.3 IRAI_ID to the ID the row received in Update; every later
                ' lookup by r("IRAI_ID") goes through this table.
                irai(s("OLD_ID")) = s.ID
            Next

            ' 荷受人 → 届け先 (依頼主ごと、同じ名は一件)。売上にだけ名のある荷受人も届け先にする。
            For Each r As ds_conversion.NIUKE_NINRow In ds.NIUKE_NIN
                ' Recipients whose Ver.3 sender is not in IRAI_NIN are skipped but still count one
                ' progress step.
                If irai.ContainsKey(r("IRAI_ID")) Then
                    ' Two NIUKE_NIN rows with the same name under one sender share a single row,
                    ' and the later row's kana, zip, address and tel overwrite the earlier one.
                    Dim s As ds_conversion.NIUKE_NINSQLRow = wf_todoke(irai(r("IRAI_ID")), r.NIUKE_NAME, todoke)
                    For Each c As String In New String() {"_KANA", "_ZIP", "_ADD1", "_ADD2", "_TEL"}
                        s("TODOKE" & c) = r("NIUKE" & c)
                    Next
                End If
                wf_step("届け先")
            Next
            ' Sales naming a recipient absent from NIUKE_NIN get a row holding only sender id and
            ' name; this pass takes no progress step.
            For Each r As ds_conversion.URIAGERow In ds.URIAGE
                If irai.ContainsKey(r("IRAI_ID")) Then wf_todoke(irai(r("IRAI_ID")), r.NIUKE_NAME, todoke)
            Next
            ' The sales step below reads each recipient row's ID, so this Update has to run after
            ' both recipient loops and before sales.
            adp_todokesql.Update(ds)

            ' 品名 → 分類「Ｖ３品名」の下の商品 (品名ごと) と詳細 (規格・単価)
            If ds.HINMEI.Rows.Count > 0 Then
                Dim cmd As OleDb.OleDbCommand = odb_sql.CreateCommand
                cmd.Transaction = tr
                cmd.CommandText = "INSERT INTO m_hinmei (hinmei_name, toroku_dt, koshin_dt) VALUES (?, CURRENT_TIMESTAMP, CURRENT_TIMESTAMP); SELECT IDENT_CURRENT('m_hinmei')"
                cmd.Parameters.AddWithValue("@hinmei_name", "Ｖ３品名")
                ' The scalar is the IDENT_CURRENT value selected after the insert, used as
                ' hinmei_id for every category and product below.
                Dim ld_hinmei As Decimal = Convert.ToDecimal(cmd.ExecuteScalar)
                For Each r As ds_conversion.HINMEIRow In ds.HINMEI
                    ' One category row per distinct HINMEI; rows that differ only in KIKAKU reuse
                    ' it, yet each row still takes a progress step.
                    If Not hinsyu.ContainsKey(r.HINMEI) Then
                        Dim s As ds_conversion.HINMEISQLRow = ds.HINMEISQL.NewHINMEISQLRow
                        s.HINMEI_ID = ld_hinmei
                        s.HINSYU_NAME = r.HINMEI
                        ds.HINMEISQL.AddHINMEISQLRow(s)
                        hinsyu(r.HINMEI) = s
                    End If
                    wf_step("商品")
                Next
                ' The next loop reads each category row's ID, so the categories must be written
                ' first.
                adp_hinsyusql.Update(ds)

                cmd.CommandText = "INSERT INTO m_syohin (hinmei_id, hinsyu_id, tokyu_name, keitai_name, tanka, toroku_dt, koshin_dt) " & _
                                  "VALUES (?, ?, ?, '', ?, CURRENT_TIMESTAMP, CURRENT_TIMESTAMP); SELECT IDENT_CURRENT('m_syohin')"
                For Each r As ds_conversion.HINMEIRow In ds.HINMEI
                    ' AddWithValue appends, so the list is cleared per row; this also drops the
                    ' hinmei_name parameter left from the category insert.
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@hinmei_id", ld_hinmei)
                    cmd.Parameters.AddWithValue("@hinsyu_id", CType(hinsyu(r.HINMEI), ds_conversion.HINMEISQLRow).ID)
                    cmd.Parameters.AddWithValue("@tokyu_name", r.KIKAKU)
                    cmd.Parameters.AddWithValue("@tanka", r("TANKA"))
                    ' Key is name and spec joined by a tab, e.g. "りんご" & vbTab & "5kg"; a repeated
                    ' pair inserts another product but overwrites the key, so syohin.Count counts
                    ' distinct pairs.
                    syohin(r.HINMEI & vbTab & r.KIKAKU) = Convert.ToDecimal(cmd.ExecuteScalar)
                    wf_step("商品")
                Next
                cmd.Dispose()
            End If

            ' 売上 → 配達記録 (依頼主・届け先・商品を新しい id で)
            For Each r As ds_conversion.URIAGERow In ds.URIAGE
                ' Sales of senders not migrated are dropped but still take a progress step.
                If irai.ContainsKey(r("IRAI_ID")) Then
                    Dim s As ds_conversion.URIAGESQLRow = ds.URIAGESQL.NewURIAGESQLRow
                    For Each c As String In New String() {"GAPI", "NIUKE_NAME", "HINMEI", "KIKAKU", "JURYO", "SU", "TANKA", "KIN", "ZEI"}
                        s(c) = r(c)
                    Next
                    s.IRAI_ID = irai(r("IRAI_ID"))
                    ' The recipient row normally already exists from the earlier pass, so this
                    ' returns it with its new ID.
                    s.TODOKE_ID = wf_todoke(s.IRAI_ID, r.NIUKE_NAME, todoke).ID
                    ' A sale whose name and spec match no product keeps SYOHIN_ID unset.
                    If syohin.ContainsKey(r.HINMEI & vbTab & r.KIKAKU) Then s.SYOHIN_ID = syohin(r.HINMEI & vbTab & r.KIKAKU)
                    ds.URIAGESQL.AddURIAGESQLRow(s)
                End If
                wf_step("配達記録")
            Next
            adp_uriagesql.Update(ds)

            ' Commit comes only after every Update; any exception rolls everything back and is
            ' rethrown to cb_exec_Click, which shows the message.
            tr.Commit()
        Catch
            tr.Rollback()
            Throw
        Finally
            odb_sql.Close()
        End Try

        pg_progress.Value = pg_progress.Maximum
        lbl_SYORI.Text = "移行が終わりました。"
        ' The recipient count includes rows created only from sales names.
        Return "依頼主 " & ds.IRAI_NINSQL.Rows.Count & " 件、届け先 " & ds.NIUKE_NINSQL.Rows.Count & " 件、商品 " & _
               syohin.Count & " 件、配達記録 " & ds.URIAGESQL.Rows.Count & " 件を移行しました。"
    End Function

    ' 依頼主 irai_id の届け先 name の行 (なければ作る)
    Private Function wf_todoke(ByVal irai_id As Decimal, ByVal name As String, ByVal todoke As Hashtable) As ds_conversion.NIUKE_NINSQLRow
        ' Key is the new sender id and recipient name joined by a tab, e.g. 12 and "山田" give "12"
        ' & vbTab & "山田", so equal names under different senders stay separate.
        Dim key As String = irai_id.ToString & vbTab & name
        If Not todoke.ContainsKey(key) Then
            Dim s As ds_conversion.NIUKE_NINSQLRow = lds_conversion.NIUKE_NINSQL.NewNIUKE_NINSQLRow
            s.IRAI_ID = irai_id
            s.TODOKE_NAME = name
            lds_conversion.NIUKE_NINSQL.AddNIUKE_NINSQLRow(s)
            todoke(key) = s
        End If
        Return todoke(key)
    End Function

    Private Sub wf_step(ByVal ls_name As String)
        ' Math.Min keeps Value within Maximum, which the ProgressBar requires.
        pg_progress.Value = Math.Min(pg_progress.Value + 1, pg_progress.Maximum)
        lbl_SYORI.Text = ls_name & "を移行中...  " & pg_progress.Value.ToString & " / " & pg_progress.Maximum.ToString
        ' Repainting and DoEvents only every 100 steps keeps the label and bar moving during long
        ' loops without paying that cost on each row.
        If pg_progress.Value Mod 100 = 0 Then
            Me.Refresh()
            Application.DoEvents()
        End If
    End Sub

End Class
