Imports System.Data.Odbc

''' <summary>
''' Opens the program's two shared connections as Main does, and makes a direct ODBC connection to
''' the same database for setting up and checking rows.
''' </summary>
Friend Module TestDb

    Friend Sub Connect()
        If Not SQLCA.IsConnected Then
            SQLCA.ServerName = getoleserver() : SQLCA.Database = getoledbname() : SQLCA.UserId = getoleuser()
            SQLCA.Password = getolepass() : SQLCA.AutoCommit = False : SQLCA.Connect()
        End If
        If theConnection.State <> ConnectionState.Open Then theConnection.ConnectionString = getConnStr() : theConnection.Open()
    End Sub

    Friend Function Odbc() As OdbcConnection
        Return New OdbcConnection("Driver={" & Configuration.ConfigurationManager.AppSettings("odbc.Driver") & "};Server=" & getoleserver() &
                                  ";Port=5432;Database=" & getoledbname() & ";Uid=" & getoleuser() & ";Pwd=" & getolepass() & ";")
    End Function

End Module
