' Stand-in for the DataWindow library's Transaction: one ODBC connection (psqlODBC) with an open transaction when AutoCommit is off.
Imports System.Data.Odbc
Namespace Sybase.DataWindow
    Public Class Transaction
        Public Property Dbms As Integer
        Public Property ServerName As String = "localhost"
        Public Property Database As String
        Public Property UserId As String
        Public Property Password As String
        Public Property DbParameter As String
        Public Property Lock As String
        Public Property AutoCommit As Boolean = True
        Friend Conn As OdbcConnection
        Friend Tx As OdbcTransaction

        Public ReadOnly Property IsConnected As Boolean
            Get
                Return Conn IsNot Nothing AndAlso Conn.State = Data.ConnectionState.Open
            End Get
        End Property

        Friend Shared Function OdbcDriver() As String
            Dim d As String = Configuration.ConfigurationManager.AppSettings("odbc.Driver")
            Return If(String.IsNullOrEmpty(d), "PostgreSQL Unicode", d)
        End Function

        Public Sub Connect()
            Try
                ' Only ServerName, Database, UserId and Password go into the connection string,
                ' and Dbms, DbParameter and Lock are never read. The library picks its database
                ' interface from Dbms and applies DbParameter, but this stub always connects
                ' through the configured ODBC driver on port 5432.
                Conn = New OdbcConnection("Driver={" & OdbcDriver() & "};Server=" & ServerName & ";Port=5432;Database=" & Database &
                                          ";Uid=" & UserId & ";Pwd=" & Password & ";")
                Conn.Open()
                If Not AutoCommit Then Tx = Conn.BeginTransaction()
            Catch ex As Exception
                Conn = Nothing
                Throw New DbErrorException(ex.Message)
            End Try
        End Sub

        Public Sub Disconnect()
            Try
                If Tx IsNot Nothing Then Tx.Rollback()
            Catch
            End Try
            Tx = Nothing : Dirty = False
            If Conn IsNot Nothing Then Conn.Close() : Conn = Nothing
        End Sub

        Public Sub Commit()
            EndTx(True)
        End Sub

        Public Sub Rollback()
            EndTx(False)
        End Sub

        Private Sub EndTx(ok As Boolean)
            If Not IsConnected Then Return
            Try
                If Tx IsNot Nothing Then
                    If ok Then Tx.Commit() Else Tx.Rollback()
                End If
            Catch ex As Exception
            End Try
            Try
                Tx = If(AutoCommit, Nothing, Conn.BeginTransaction())
            Catch ex As Exception
                Tx = Nothing
            End Try
            Dirty = False
        End Sub

        Friend Dirty As Boolean   ' the open transaction holds changes

        Private Function Cmd(sql As String, ps As List(Of Object)) As OdbcCommand
            If Not IsConnected Then Throw New DbErrorException("Transaction not connected")
            If Tx Is Nothing AndAlso Not AutoCommit Then Tx = Conn.BeginTransaction()
            Dim c As New OdbcCommand(sql, Conn, Tx)
            For Each v As Object In ps
                c.Parameters.Add(New OdbcParameter With {.Value = If(v, DBNull.Value)})
            Next
            Return c
        End Function

        ' runs a SELECT; a read in a transaction without changes is ended so it holds no locks
        Friend Function Query(sql As String, ps As List(Of Object)) As List(Of Object())
            Dim res As New List(Of Object()), sp As Boolean = Tx IsNot Nothing AndAlso Dirty
            Try
                If sp Then Cmd("SAVEPOINT dw_read", New List(Of Object)).ExecuteNonQuery()
                Using c As OdbcCommand = Cmd(sql, ps), r As OdbcDataReader = c.ExecuteReader()
                    While r.Read()
                        Dim a(r.FieldCount - 1) As Object
                        r.GetValues(a)
                        res.Add(a)
                    End While
                End Using
                If sp Then Cmd("RELEASE SAVEPOINT dw_read", New List(Of Object)).ExecuteNonQuery() Else EndRead(True)
                Return res
            Catch ex As Exception When Not TypeOf ex Is DbErrorException
                Try
                    If sp Then Cmd("ROLLBACK TO SAVEPOINT dw_read", New List(Of Object)).ExecuteNonQuery() Else EndRead(False)
                Catch
                End Try
                Throw New DbErrorException(ex.Message)
            End Try
        End Function
        Private Sub EndRead(ok As Boolean)
            If Tx Is Nothing Then Return
            If ok Then Tx.Commit() Else Tx.Rollback()
            Tx = Conn.BeginTransaction()
        End Sub

        ' runs an INSERT/UPDATE/DELETE in the open transaction; count: one row must be hit; else returns the scalar
        Friend Function Exec(sql As String, ps As List(Of Object), count As Boolean) As Object
            Try
                Dirty = True
                Using c As OdbcCommand = Cmd(sql, ps)
                    Dim n As Object = If(count, c.ExecuteNonQuery(), c.ExecuteScalar())
                    If count AndAlso CInt(n) <> 1 Then Throw New DbErrorException("Row changed between retrieve and update (" & CInt(n) & " rows): " & sql)
                    Return n
                End Using
            Catch ex As Exception When Not TypeOf ex Is DbErrorException
                Throw New DbErrorException(ex.Message)
            End Try
        End Function
    End Class
End Namespace
