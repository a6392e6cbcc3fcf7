Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Text
Imports System.Configuration

Partial Public Class frm_import_zip

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化を InitializeComponent() 呼び出しの後で追加します。

    End Sub

    Private Sub cb_fileopen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_fileopen.Click
        ' Only an OK result copies the chosen path into the text box; cancelling keeps any earlier
        ' path.
        If ofd_fileopen.ShowDialog = Windows.Forms.DialogResult.OK Then
            txt_filename.Text = ofd_fileopen.FileName
        End If

    End Sub

    Private Sub cb_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_close.Click
        Me.Close()
    End Sub

    Private Sub cb_exec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_exec.Click

        ' An empty path switches to automatic retrieval: once the user confirms, the archive is
        ' downloaded into the startup folder and extracted there, and the path of the extracted
        ' ken_all.csv goes back into the text box.
        If txt_filename.Text = "" Then

            If MessageBox.Show("ファイル名が指定されていません。自動で取得を行いますか？", "", MessageBoxButtons.YesNo) <> DialogResult.Yes Then
                Exit Sub
            End If

            Dim lzh As unlzh = New unlzh()
            Dim lzhfile As String
            Dim unlzhdir As String
            unlzhdir = Application.StartupPath
            lzhfile = unlzhdir & "\ken_all.lzh"

            Try
                ' downloadfile shows its own error and returns False, so only the exit is needed
                ' here; LhaExtractArchive errors carry a ready message that is shown as is.
                If Not downloadfile(lzhfile) Then
                    Exit Sub
                End If

                unlzh.LhaExtractArchive(lzhfile, unlzhdir)

            Catch exp As Exception
                MessageBox.Show(exp.Message)
                Exit Sub
            End Try

            If lzhfile = "" Then
                Exit Sub
            End If


            txt_filename.Text = unlzhdir & "\ken_all.csv"

        Else
            If Not File.Exists(txt_filename.Text) Then
                MessageBox.Show("指定された郵便番号データ(KEN_ALL.CSV)のファイルは見つかりません。")
                Exit Sub
            End If
        End If

        If MessageBox.Show("コンバージョンを開始します。", "開始", MessageBoxButtons.YesNo) = DialogResult.No Then
            Exit Sub
        End If

        Try
            odb_sql.ConnectionString = modCommon.getConnStr
        Catch exp As Exception
            MessageBox.Show("宅配への接続に失敗しました。" & vbNewLine & exp.Message)
            Exit Sub
        End Try

        lbl_SYORI.Text = "郵便番号データの初期化を開始します。"

        Dim db As New GetDb

        Try

            Dim mycommand As OleDb.OleDbCommand

            mycommand = theConnection.CreateCommand

            mycommand.CommandType = CommandType.Text

            lbl_SYORI.Text = "郵便番号データを初期化中..."

            ' The table is emptied before any row is read, so a later failure leaves m_zip holding
            ' only the rows inserted up to that point.
            mycommand.CommandText = "TRUNCATE TABLE m_zip"

            mycommand.ExecuteNonQuery()

            mycommand.Dispose()

        Catch exp As Exception
            MessageBox.Show("郵便番号データ初期化に失敗しました。" & exp.Message)
            Exit Sub
        End Try

        lbl_SYORI.Text = "郵便番号データを読み込みを開始します。"

        Dim strKen, strCity, strAddr, strTown, strZip, buf As String

        Dim cArray() As String

        lbl_SYORI.Text = "郵便番号データを読み込んでいます。"
        ' The loop runs on the UI thread, so Refresh and DoEvents are needed for the label to
        ' repaint.
        Me.Refresh()
        Application.DoEvents()

        Dim cnt As Integer = 0

        ' Code page 932 (Shift_JIS) decodes the file; any other encoding would garble the Japanese
        ' text written to the table.
        Dim reader As New StreamReader(txt_filename.Text, System.Text.Encoding.GetEncoding(932))

        Dim COUNTER As Long = 1

        Try

            While reader.Peek >= 0

                ' Double quotes are stripped before splitting on commas, so "a","b","c" becomes
                ' a,b,c with zero-based field indexes; a line with fewer than nine fields throws
                ' and is caught by the outer handler.
                buf = reader.ReadLine.Replace("""", "")

                cArray = buf.Split(",")

                strZip = cArray(2).Trim
                strKen = cArray(6).Trim
                strCity = cArray(7).Trim
                strTown = cArray(8).Trim
                ' This placeholder town text is stored as empty, so address1 is then just ken
                ' followed by city.
                If strTown = "以下に掲載がない場合" Then
                    strTown = ""
                End If
                strAddr = strKen & strCity & strTown


                Try
                    Dim sqlcommand As OleDb.OleDbCommand

                    sqlcommand = theConnection.CreateCommand

                    sqlcommand.CommandType = CommandType.Text


                    ' OleDb binds ? placeholders by position and ignores parameter names, so the
                    ' AddWithValue calls must keep the column list's order.
                    sqlcommand.CommandText = "INSERT INTO m_zip  ( " & _
                                                             "zip, " & _
                                                             "ken, " & _
                                                             "city, " & _
                                                             "town, " & _
                                                             "address1 ) " & _
                                  "VALUES ( ?, ?, ?, ?, ? )  "
                    sqlcommand.Parameters.AddWithValue("@zip", strZip)
                    sqlcommand.Parameters.AddWithValue("@ken", strKen)
                    sqlcommand.Parameters.AddWithValue("@city", strCity)
                    sqlcommand.Parameters.AddWithValue("@town", strTown)
                    sqlcommand.Parameters.AddWithValue("@address1", strAddr)
                    sqlcommand.ExecuteNonQuery()

                    sqlcommand.Dispose()

                Catch exp As Exception
                    ' A failed insert stops the whole import; the outer Finally still closes the
                    ' reader, and earlier rows stay in the table.
                    MessageBox.Show("郵便番号データ取り込みに失敗しました。" & exp.Message)
                    Exit Sub
                End Try

                lbl_SYORI.Text = "データを更新中...  取り込み件数：" & COUNTER.ToString

                ' The label text changes on every row but is repainted only at COUNTER 1000, 2000
                ' and so on; because COUNTER starts at 1, it shows the number of rows inserted so
                ' far.
                If COUNTER Mod 1000 = 0 Then

                    Me.Refresh()
                    Application.DoEvents()

                End If

                COUNTER += 1

            End While

        Catch exp2 As Exception
            MessageBox.Show("郵便番号データ取り込みに失敗しました。" & exp2.Message)
            Exit Sub
        Finally
            reader.Close()

        End Try

        MessageBox.Show("完了しました。")

    End Sub

    ''' <summary>
    ''' Downloads from the appSettings key zipurl to the given path; on any failure, including a
    ''' missing key, it shows the error and returns False.
    ''' </summary>
    Public Function downloadfile(ByVal filenames As String) As Boolean
        Try
            lbl_SYORI.Text = "ファイルをダウンロードしています。"
            Using myWebClient As New System.Net.WebClient
                myWebClient.DownloadFile(ConfigurationSettings.AppSettings.Get("zipurl"), filenames)
            End Using

        Catch exp As Exception
            MessageBox.Show("ファイルのダウンロードに失敗しました。" & vbNewLine & exp.Message)
            'エラー時はこのプロシージャをスキップ
            Return False
        End Try
        Return True
    End Function

    Private Sub frm_import_zip_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

End Class
