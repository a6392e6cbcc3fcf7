' Runs a PostgreSQL client program (pg_dump, pg_restore) for the stand-ins of SQL Server's BACKUP DATABASE (OleDb.vb)
' and of the restore tool taFrecover.exe (stubs/tools/taFrecover, which compiles this file too).
Namespace Global.Postgres
    Friend Module Client
        ' program connects to server as user with the password from PGPASSWORD, never asking for one; the answer is
        ' Nothing when it succeeds, else what it wrote to stderr.
        Friend Function Run(ByVal program As String, ByVal server As String, ByVal user As String, ByVal password As String, ByVal arguments As String) As String
            Dim p As New ProcessStartInfo(program, String.Format("-w -h ""{0}"" -U ""{1}"" {2}", server, user, arguments))
            p.UseShellExecute = False
            p.RedirectStandardError = True
            p.EnvironmentVariables("PGPASSWORD") = password
            Using r As Process = Process.Start(p)
                Dim err As String = r.StandardError.ReadToEnd()
                r.WaitForExit()
                If r.ExitCode = 0 Then Return Nothing
                Return err.Trim()
            End Using
        End Function
    End Module
End Namespace
