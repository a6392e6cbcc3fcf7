Partial Class frm_conversion
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cb_fileopen As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cb_exec As System.Windows.Forms.Button
    Friend WithEvents cb_close As System.Windows.Forms.Button
    Friend WithEvents ofd_fileopen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents pg_progress As System.Windows.Forms.ProgressBar
    Friend WithEvents txt_filename As System.Windows.Forms.TextBox
    Friend WithEvents lbl_SYORI As System.Windows.Forms.Label
    Friend WithEvents ODB_CONECTION As System.Data.OleDb.OleDbConnection
    Friend WithEvents adp_irainin As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents lds_conversion As takuhai_f.ds_conversion
    Friend WithEvents adp_niukenin As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents adp_hinmei As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents OleDbSelectCommand4 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbInsertCommand4 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbUpdateCommand4 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbDeleteCommand4 As System.Data.OleDb.OleDbCommand
    Friend WithEvents adp_uriage As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents OleDbSelectCommand5 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbInsertCommand5 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbUpdateCommand5 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbDeleteCommand5 As System.Data.OleDb.OleDbCommand
    Friend WithEvents adp_iraisql As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents odb_sql As System.Data.OleDb.OleDbConnection
    Friend WithEvents adp_hinsyusql As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents adp_todokesql As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents adp_uriagesql As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents OleDbSelectCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbInsertCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbUpdateCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbDeleteCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbSelectCommand2 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbInsertCommand2 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbUpdateCommand2 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbDeleteCommand2 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbSelectCommand6 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbInsertCommand6 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbUpdateCommand6 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbDeleteCommand6 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbSelectCommand10 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbInsertCommand10 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbUpdateCommand10 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbDeleteCommand10 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbSelectCommand3 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbInsertCommand3 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbUpdateCommand3 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbDeleteCommand3 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbDeleteCommand7 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbUpdateCommand7 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbInsertCommand7 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbSelectCommand7 As System.Data.OleDb.OleDbCommand
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txt_filename = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cb_fileopen = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.pg_progress = New System.Windows.Forms.ProgressBar
        Me.lbl_SYORI = New System.Windows.Forms.Label
        Me.cb_exec = New System.Windows.Forms.Button
        Me.cb_close = New System.Windows.Forms.Button
        Me.ofd_fileopen = New System.Windows.Forms.OpenFileDialog
        Me.lds_conversion = New takuhai_f.ds_conversion
        Me.ODB_CONECTION = New System.Data.OleDb.OleDbConnection
        Me.odb_sql = New System.Data.OleDb.OleDbConnection
        Me.adp_irainin = New System.Data.OleDb.OleDbDataAdapter
        Me.OleDbSelectCommand1 = New System.Data.OleDb.OleDbCommand
        Me.adp_niukenin = New System.Data.OleDb.OleDbDataAdapter
        Me.OleDbSelectCommand2 = New System.Data.OleDb.OleDbCommand
        Me.adp_hinmei = New System.Data.OleDb.OleDbDataAdapter
        Me.OleDbSelectCommand4 = New System.Data.OleDb.OleDbCommand
        Me.adp_uriage = New System.Data.OleDb.OleDbDataAdapter
        Me.OleDbSelectCommand5 = New System.Data.OleDb.OleDbCommand
        Me.adp_iraisql = New System.Data.OleDb.OleDbDataAdapter
        Me.OleDbInsertCommand3 = New System.Data.OleDb.OleDbCommand
        Me.adp_todokesql = New System.Data.OleDb.OleDbDataAdapter
        Me.OleDbInsertCommand6 = New System.Data.OleDb.OleDbCommand
        Me.adp_hinsyusql = New System.Data.OleDb.OleDbDataAdapter
        Me.OleDbInsertCommand7 = New System.Data.OleDb.OleDbCommand
        Me.adp_uriagesql = New System.Data.OleDb.OleDbDataAdapter
        Me.OleDbInsertCommand10 = New System.Data.OleDb.OleDbCommand
        CType(Me.lds_conversion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txt_filename
        '
        Me.txt_filename.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_filename.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt_filename.Location = New System.Drawing.Point(16, 32)
        Me.txt_filename.Name = "txt_filename"
        Me.txt_filename.Size = New System.Drawing.Size(320, 23)
        Me.txt_filename.TabIndex = 0
        Me.txt_filename.Text = ""
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(328, 23)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Ｖ３のデータファイルの場所"
        '
        'cb_fileopen
        '
        Me.cb_fileopen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_fileopen.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_fileopen.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_fileopen.Location = New System.Drawing.Point(340, 32)
        Me.cb_fileopen.Name = "cb_fileopen"
        Me.cb_fileopen.TabIndex = 2
        Me.cb_fileopen.Text = "参照..."
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(16, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(408, 32)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "※移行したデータは、今の依頼主・届け先・商品・配達記録に追加されます。"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 104)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "進行状況..."
        '
        'pg_progress
        '
        Me.pg_progress.Location = New System.Drawing.Point(16, 128)
        Me.pg_progress.Name = "pg_progress"
        Me.pg_progress.Size = New System.Drawing.Size(400, 20)
        Me.pg_progress.TabIndex = 5
        '
        'lbl_SYORI
        '
        Me.lbl_SYORI.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_SYORI.Location = New System.Drawing.Point(24, 160)
        Me.lbl_SYORI.Name = "lbl_SYORI"
        Me.lbl_SYORI.Size = New System.Drawing.Size(392, 23)
        Me.lbl_SYORI.TabIndex = 6
        '
        'cb_exec
        '
        Me.cb_exec.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_exec.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_exec.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_exec.Location = New System.Drawing.Point(16, 192)
        Me.cb_exec.Name = "cb_exec"
        Me.cb_exec.Size = New System.Drawing.Size(136, 48)
        Me.cb_exec.TabIndex = 7
        Me.cb_exec.Text = "実行"
        '
        'cb_close
        '
        Me.cb_close.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb_close.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_close.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cb_close.Location = New System.Drawing.Point(280, 192)
        Me.cb_close.Name = "cb_close"
        Me.cb_close.Size = New System.Drawing.Size(136, 48)
        Me.cb_close.TabIndex = 8
        Me.cb_close.Text = "閉じる"
        '
        'ofd_fileopen
        '
        Me.ofd_fileopen.DefaultExt = "mdb"
        Me.ofd_fileopen.Filter = "Ｖ３データ|*.mdb;*.db|すべてのファイル|*.*"
        Me.ofd_fileopen.Title = "Ｖ３のデータファイルを選択"
        '
        'lds_conversion
        '
        Me.lds_conversion.DataSetName = "ds_conversion"
        Me.lds_conversion.Locale = New System.Globalization.CultureInfo("ja-JP")
        '
        'adp_irainin
        '
        Me.adp_irainin.SelectCommand = Me.OleDbSelectCommand1
        Me.adp_irainin.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "IRAI_NIN")})
        '
        'OleDbSelectCommand1
        '
        Me.OleDbSelectCommand1.CommandText = "SELECT IRAI_ID, IRAI_NAME, IRAI_KANA, IRAI_ZIP, IRAI_ADD1, IRAI_ADD2, IRAI_TEL, IRAI_FAX, BIKO FROM " & _
        "IRAI_NIN ORDER BY IRAI_ID"
        Me.OleDbSelectCommand1.Connection = Me.ODB_CONECTION
        '
        'adp_niukenin
        '
        Me.adp_niukenin.SelectCommand = Me.OleDbSelectCommand2
        Me.adp_niukenin.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "NIUKE_NIN")})
        '
        'OleDbSelectCommand2
        '
        Me.OleDbSelectCommand2.CommandText = "SELECT IRAI_ID, NIUKE_NAME, NIUKE_KANA, NIUKE_ZIP, NIUKE_ADD1, NIUKE_ADD2, NIUKE_TEL FROM NIUKE_NIN"
        Me.OleDbSelectCommand2.Connection = Me.ODB_CONECTION
        '
        'adp_hinmei
        '
        Me.adp_hinmei.SelectCommand = Me.OleDbSelectCommand4
        Me.adp_hinmei.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "HINMEI")})
        '
        'OleDbSelectCommand4
        '
        Me.OleDbSelectCommand4.CommandText = "SELECT HINMEI, KIKAKU, TANKA FROM HINMEI"
        Me.OleDbSelectCommand4.Connection = Me.ODB_CONECTION
        '
        'adp_uriage
        '
        Me.adp_uriage.SelectCommand = Me.OleDbSelectCommand5
        Me.adp_uriage.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "URIAGE")})
        '
        'OleDbSelectCommand5
        '
        Me.OleDbSelectCommand5.CommandText = "SELECT IRAI_ID, GAPI, NIUKE_NAME, HINMEI, KIKAKU, JURYO, SU, TANKA, KIN, ZEI FROM URIAGE ORDER BY " & _
        "GAPI"
        Me.OleDbSelectCommand5.Connection = Me.ODB_CONECTION
        '
        'adp_iraisql
        '
        Me.adp_iraisql.InsertCommand = Me.OleDbInsertCommand3
        Me.adp_iraisql.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "IRAI_NINSQL")})
        '
        'OleDbInsertCommand3
        '
        Me.OleDbInsertCommand3.CommandText = "INSERT INTO m_irainusi (irai_name, irai_kana, irai_zip, irai_add1, irai_add2, irai_tel, irai_fax, " & _
        "memo, toroku_dt, koshin_dt) VALUES (?, ?, ?, ?, ?, ?, ?, ?, CURRENT_TIMESTAMP, CURRENT_TIMESTAMP); " & _
        "SELECT IDENT_CURRENT('m_irainusi') AS id"
        Me.OleDbInsertCommand3.Connection = Me.odb_sql
        Me.OleDbInsertCommand3.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("irai_name", System.Data.OleDb.OleDbType.VarWChar, 0, "IRAI_NAME"), _
        New System.Data.OleDb.OleDbParameter("irai_kana", System.Data.OleDb.OleDbType.VarWChar, 0, "IRAI_KANA"), _
        New System.Data.OleDb.OleDbParameter("irai_zip", System.Data.OleDb.OleDbType.VarWChar, 0, "IRAI_ZIP"), _
        New System.Data.OleDb.OleDbParameter("irai_add1", System.Data.OleDb.OleDbType.VarWChar, 0, "IRAI_ADD1"), _
        New System.Data.OleDb.OleDbParameter("irai_add2", System.Data.OleDb.OleDbType.VarWChar, 0, "IRAI_ADD2"), _
        New System.Data.OleDb.OleDbParameter("irai_tel", System.Data.OleDb.OleDbType.VarWChar, 0, "IRAI_TEL"), _
        New System.Data.OleDb.OleDbParameter("irai_fax", System.Data.OleDb.OleDbType.VarWChar, 0, "IRAI_FAX"), _
        New System.Data.OleDb.OleDbParameter("memo", System.Data.OleDb.OleDbType.VarWChar, 0, "MEMO")})
        '
        'adp_todokesql
        '
        Me.adp_todokesql.InsertCommand = Me.OleDbInsertCommand6
        Me.adp_todokesql.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "NIUKE_NINSQL")})
        '
        'OleDbInsertCommand6
        '
        Me.OleDbInsertCommand6.CommandText = "INSERT INTO m_todokesaki (irai_id, irai_kbn, todoke_name, todoke_kana, todoke_zip, todoke_add1, " & _
        "todoke_add2, todoke_tel, print_flg, toroku_dt, koshin_dt) VALUES (?, '0', ?, ?, ?, ?, ?, ?, '0', " & _
        "CURRENT_TIMESTAMP, CURRENT_TIMESTAMP); SELECT IDENT_CURRENT('m_todokesaki') AS id"
        Me.OleDbInsertCommand6.Connection = Me.odb_sql
        Me.OleDbInsertCommand6.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("irai_id", System.Data.OleDb.OleDbType.Numeric, 0, "IRAI_ID"), _
        New System.Data.OleDb.OleDbParameter("todoke_name", System.Data.OleDb.OleDbType.VarWChar, 0, "TODOKE_NAME"), _
        New System.Data.OleDb.OleDbParameter("todoke_kana", System.Data.OleDb.OleDbType.VarWChar, 0, "TODOKE_KANA"), _
        New System.Data.OleDb.OleDbParameter("todoke_zip", System.Data.OleDb.OleDbType.VarWChar, 0, "TODOKE_ZIP"), _
        New System.Data.OleDb.OleDbParameter("todoke_add1", System.Data.OleDb.OleDbType.VarWChar, 0, "TODOKE_ADD1"), _
        New System.Data.OleDb.OleDbParameter("todoke_add2", System.Data.OleDb.OleDbType.VarWChar, 0, "TODOKE_ADD2"), _
        New System.Data.OleDb.OleDbParameter("todoke_tel", System.Data.OleDb.OleDbType.VarWChar, 0, "TODOKE_TEL")})
        '
        'adp_hinsyusql
        '
        Me.adp_hinsyusql.InsertCommand = Me.OleDbInsertCommand7
        Me.adp_hinsyusql.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "HINMEISQL")})
        '
        'OleDbInsertCommand7
        '
        Me.OleDbInsertCommand7.CommandText = "INSERT INTO m_hinsyu (hinmei_id, hinsyu_name, toroku_dt, koshin_dt) VALUES (?, ?, " & _
        "CURRENT_TIMESTAMP, CURRENT_TIMESTAMP); SELECT IDENT_CURRENT('m_hinsyu') AS id"
        Me.OleDbInsertCommand7.Connection = Me.odb_sql
        Me.OleDbInsertCommand7.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("hinmei_id", System.Data.OleDb.OleDbType.Numeric, 0, "HINMEI_ID"), _
        New System.Data.OleDb.OleDbParameter("hinsyu_name", System.Data.OleDb.OleDbType.VarWChar, 0, "HINSYU_NAME")})
        '
        'adp_uriagesql
        '
        Me.adp_uriagesql.InsertCommand = Me.OleDbInsertCommand10
        Me.adp_uriagesql.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "URIAGESQL")})
        '
        'OleDbInsertCommand10
        '
        Me.OleDbInsertCommand10.CommandText = "INSERT INTO buy (irai_id, todoke_id, uketuke_dt, hasou_dt, todoke_name, syohin_id1, hinmei_id1, " & _
        "hinsyu_id1, syohin_name1, biko, syohin_su1, syohin_tanka1, syohin_amount1, entry_kbn, seikyu_flg, " & _
        "nyukin_flg, denpyo_flg, toroku_dt, koshin_dt) VALUES (?, ?, ?, ?, ?, ?, (SELECT hinmei_id FROM " & _
        "m_syohin WHERE id = ?), (SELECT hinsyu_id FROM m_syohin WHERE id = ?), ?, ?, ?, ?, ?, '1', '0', " & _
        "'0', '0', CURRENT_TIMESTAMP, CURRENT_TIMESTAMP)"
        Me.OleDbInsertCommand10.Connection = Me.odb_sql
        Me.OleDbInsertCommand10.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("irai_id", System.Data.OleDb.OleDbType.Numeric, 0, "IRAI_ID"), _
        New System.Data.OleDb.OleDbParameter("todoke_id", System.Data.OleDb.OleDbType.Numeric, 0, "TODOKE_ID"), _
        New System.Data.OleDb.OleDbParameter("uketuke_dt", System.Data.OleDb.OleDbType.Date, 0, "GAPI"), _
        New System.Data.OleDb.OleDbParameter("hasou_dt", System.Data.OleDb.OleDbType.Date, 0, "GAPI"), _
        New System.Data.OleDb.OleDbParameter("todoke_name", System.Data.OleDb.OleDbType.VarWChar, 0, "NIUKE_NAME"), _
        New System.Data.OleDb.OleDbParameter("syohin_id1", System.Data.OleDb.OleDbType.Numeric, 0, "SYOHIN_ID"), _
        New System.Data.OleDb.OleDbParameter("hinmei_id1", System.Data.OleDb.OleDbType.Numeric, 0, "SYOHIN_ID"), _
        New System.Data.OleDb.OleDbParameter("hinsyu_id1", System.Data.OleDb.OleDbType.Numeric, 0, "SYOHIN_ID"), _
        New System.Data.OleDb.OleDbParameter("syohin_name1", System.Data.OleDb.OleDbType.VarWChar, 0, "HINMEI"), _
        New System.Data.OleDb.OleDbParameter("biko", System.Data.OleDb.OleDbType.VarWChar, 0, "KIKAKU"), _
        New System.Data.OleDb.OleDbParameter("syohin_su1", System.Data.OleDb.OleDbType.Numeric, 0, "SU"), _
        New System.Data.OleDb.OleDbParameter("syohin_tanka1", System.Data.OleDb.OleDbType.Numeric, 0, "TANKA"), _
        New System.Data.OleDb.OleDbParameter("syohin_amount1", System.Data.OleDb.OleDbType.Numeric, 0, "KIN")})
        '
        'frm_conversion
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(432, 246)
        Me.Controls.Add(Me.lbl_SYORI)
        Me.Controls.Add(Me.pg_progress)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cb_close)
        Me.Controls.Add(Me.cb_exec)
        Me.Controls.Add(Me.cb_fileopen)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txt_filename)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_conversion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ｖ３データ移行"
        CType(Me.lds_conversion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
