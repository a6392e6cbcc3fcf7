Imports System.Data.Odbc

''' <summary>
''' Opens the program's two shared connections as Main does, and makes a direct ODBC connection to
''' the same database for setting up and checking rows; answers the dialogs the code waits on.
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

    ' the first value sql answers on db
    Friend Function OdbcScalar(db As OdbcConnection, sql As String) As Object
        Using c As New OdbcCommand(sql, db)
            Return c.ExecuteScalar()
        End Using
    End Function

    ' answers the next modal dialog of type T (not one of the program's own when T is Form) while the code waits in ShowDialog
    Friend Sub WhenShown(Of T As Form)(answer As Action(Of T))
        Dim tm As New Timer With {.Interval = 200}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms
                                    If TypeOf f Is T AndAlso f.Modal AndAlso f.Visible AndAlso (GetType(T) IsNot GetType(Form) OrElse f.GetType().Assembly IsNot GetType(frm_mdi).Assembly) Then
                                        tm.Stop() : answer(CType(f, T)) : Return
                                    End If
                                Next
                            End Sub
        tm.Start()
    End Sub

    ' closes a modal window that stays unanswered between two ticks (one the test didn't expect) and keeps its caption,
    ' so that NoneUnanswered fails the test instead of the test hanging
    Private Unanswered As String = ""
    Friend Function Watchdog() As Timer
        Dim tm As New Timer With {.Interval = 30000}, seen As Form = Nothing
        AddHandler tm.Tick, Sub()
                                Dim f As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Modal AndAlso x.Visible)
                                If f IsNot Nothing AndAlso f Is seen Then Unanswered &= "「" & f.Text & "」" : f.Close()
                                seen = f
                            End Sub
        tm.Start()
        Return tm
    End Function
    Friend Sub NoneUnanswered(dog As Timer)
        Dim u As String = Unanswered
        dog.Stop() : Unanswered = ""
        Assert.True(u = "", "a dialog nobody answered: " & u)
    End Sub

End Module
