' Stand-in for the outside program taFrecover.exe, which reads a backup of ファイル > データのバックアップ back into
' the program's database: pg_restore replaces the database's objects with those of the chosen file, connecting
' with the tsn.* settings of takuhaif.exe.config beside it. The program has ended by then; it is started again.
Public Module Recover

    Sub Main()
        Dim ofd As New OpenFileDialog
        ofd.Filter = "バックアップファイル|*.BAK|すべてのファイル|*.*"
        ofd.Title = "バックアップデータの指定..."
        If ofd.ShowDialog() <> DialogResult.OK Then Exit Sub
        Try
            Dim s As KeyValueConfigurationCollection = ConfigurationManager.OpenExeConfiguration(
                IO.Path.Combine(Application.StartupPath, "takuhaif.exe")).AppSettings.Settings
            Restore(ofd.FileName, s("tsn.ServerName").Value, s("tsn.Database").Value, s("tsn.UserId").Value, s("tsn.Password").Value)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try
        MessageBox.Show("完了しました。")
    End Sub

    ' Restores the backup file into database in one transaction; a failure throws with pg_restore's message.
    Public Sub Restore(ByVal file As String, ByVal server As String, ByVal database As String, ByVal user As String, ByVal password As String)
        Dim err As String = Postgres.Client.Run("pg_restore", server, user, password,
            String.Format("--clean --if-exists --single-transaction -d ""{0}"" ""{1}""", database, file))
        If err IsNot Nothing Then Throw New Exception(err)
    End Sub

End Module
