' Stand-in for System.Data.OleDb (Mono's throws NotImplementedException): the types and members the program uses,
' each handing its calls on to System.Data.Odbc with the OLE DB connection string and procedure calls in ODBC form.
Imports System.ComponentModel
Imports System.Configuration
Imports System.Data.Common
Imports System.Data.Odbc
Imports System.Linq

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Inherits Component
        Friend ReadOnly Odbc As New OdbcConnection
        Private cs As String = ""

        ' Provider=SQLOLEDB;Data Source;Initial Catalog;User ID;Password become Server, Database, Uid and Pwd for the
        ' ODBC driver that appSettings "odbc.Driver" names. A string without Provider is taken as ODBC already.
        Public Property ConnectionString() As String
            Get
                Return cs
            End Get
            Set(ByVal value As String)
                cs = value
                Dim b As New DbConnectionStringBuilder
                b.ConnectionString = value
                If Not b.ContainsKey("Provider") Then Odbc.ConnectionString = value : Return
                ' A Jet (Access) file: the ODBC driver appSettings "odbc.Driver.<extension>" names (MDBTools when none).
                If V(b, "Provider").StartsWith("Microsoft.Jet", StringComparison.OrdinalIgnoreCase) Then
                    Dim f As String = V(b, "Data Source")
                    Odbc.ConnectionString = "Driver={" & If(ConfigurationManager.AppSettings("odbc.Driver" & IO.Path.GetExtension(f).ToLower()), "MDBTools") & _
                        "};DBQ=" & f & ";Database=" & f & ";"
                    Return
                End If
                ' Any Provider other than Jet, not only SQLOLEDB, goes to PostgreSQL on the fixed
                ' port 5432, where System.Data.OleDb would load the named provider; a port or
                ' instance written into Data Source stays inside Server as it is.
                Odbc.ConnectionString = "Driver={" & If(ConfigurationManager.AppSettings("odbc.Driver"), "PostgreSQL Unicode") & _
                    "};Server=" & V(b, "Data Source") & ";Port=5432;Database=" & V(b, "Initial Catalog") & _
                    ";Uid=" & V(b, "User ID") & ";Pwd=" & V(b, "Password") & ";"
            End Set
        End Property

        Private Shared Function V(ByVal b As DbConnectionStringBuilder, ByVal key As String) As String
            Dim o As Object = ""
            b.TryGetValue(key, o)
            Dim s As String = If(CStr(o), "")
            If s.IndexOfAny(";{}".ToCharArray()) >= 0 Then s = "{" & s.Replace("}", "}}") & "}"
            Return s
        End Function

        Public ReadOnly Property State() As ConnectionState
            Get
                Return Odbc.State
            End Get
        End Property

        Public Sub Open()
            Odbc.Open()
        End Sub

        Public Sub Close()
            Odbc.Close()
        End Sub

        Public Function BeginTransaction() As OleDbTransaction
            Return New OleDbTransaction(Odbc.BeginTransaction())
        End Function

        Public Function CreateCommand() As OleDbCommand
            Return New OleDbCommand("", Me)
        End Function

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Odbc.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public Class OleDbTransaction
        Friend ReadOnly Odbc As OdbcTransaction

        Friend Sub New(ByVal t As OdbcTransaction)
            Odbc = t
        End Sub

        Public Sub Commit()
            Odbc.Commit()
        End Sub

        Public Sub Rollback()
            Odbc.Rollback()
        End Sub
    End Class

    Public Class OleDbCommand
        Inherits Component
        Friend ReadOnly Odbc As New OdbcCommand
        Private conn As OleDbConnection, tran As OleDbTransaction
        Public Property CommandText As String = ""
        Public Property CommandType As CommandType = CommandType.Text
        Public ReadOnly Property Parameters As New OleDbParameterCollection(Odbc.Parameters)

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String, Optional ByVal connection As OleDbConnection = Nothing)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Public Property Connection() As OleDbConnection
            Get
                Return conn
            End Get
            Set(ByVal value As OleDbConnection)
                conn = value
                Odbc.Connection = value?.Odbc
            End Set
        End Property

        Public Property Transaction() As OleDbTransaction
            Get
                Return tran
            End Get
            Set(ByVal value As OleDbTransaction)
                tran = value
                Odbc.Transaction = value?.Odbc
            End Set
        End Property

        ' A stored procedure's bare name becomes the ODBC call escape, one marker per parameter.
        Friend Function Prep() As OdbcCommand
            Odbc.CommandText = CommandText
            If CommandType = CommandType.StoredProcedure AndAlso Not CommandText.TrimStart().StartsWith("{") Then
                Odbc.CommandText = "{ call " & CommandText & "(" & String.Join(",", Enumerable.Repeat("?", Parameters.Count)) & ") }"
            End If
            Return Odbc
        End Function

        Public Function ExecuteNonQuery() As Integer
            ' Unlike System.Data.OleDb, a BACKUP DATABASE statement never reaches the database:
            ' pg_dump writes the file on the machine running this program, where SQL Server would
            ' write it on the server, and -1 comes back.
            If Backup.Run(CommandText, conn) Then Return -1
            Return Prep().ExecuteNonQuery()
        End Function

        Public Function ExecuteScalar() As Object
            Return Prep().ExecuteScalar()
        End Function

        Public Function ExecuteReader(Optional ByVal behavior As CommandBehavior = CommandBehavior.Default) As OleDbDataReader
            Return New OleDbDataReader(Prep().ExecuteReader(behavior))
        End Function

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Odbc.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>
    ''' Unlike System.Data.OleDb's reader, this class derives from nothing and offers only these
    ''' members, so it can't stand where a DbDataReader or IDataReader is expected, nor in a Using
    ''' block.
    ''' </summary>
    Public Class OleDbDataReader
        Private ReadOnly r As OdbcDataReader

        Friend Sub New(ByVal reader As OdbcDataReader)
            r = reader
        End Sub

        Public ReadOnly Property HasRows() As Boolean
            Get
                Return r.HasRows
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return r(name)
            End Get
        End Property

        Public Function Read() As Boolean
            Return r.Read()
        End Function

        Public Function GetDateTime(ByVal i As Integer) As Date
            Return r.GetDateTime(i)
        End Function

        Public Sub Close()
            r.Close()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Inherits Component
        Private ReadOnly a As New OdbcDataAdapter
        Public Property SelectCommand As OleDbCommand
        Public Property InsertCommand As OleDbCommand

        Public Sub New()
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        Public ReadOnly Property TableMappings() As DataTableMappingCollection
            Get
                Return a.TableMappings
            End Get
        End Property

        Private Function Odbc() As OdbcDataAdapter
            ' Only the select and insert commands are handed on; System.Data.OleDb's adapter also
            ' has update and delete commands, which this stub lacks, so Update has no command for
            ' changed or deleted rows.
            a.SelectCommand = SelectCommand?.Prep()
            a.InsertCommand = InsertCommand?.Prep()
            Return a
        End Function

        Public Function Fill(ByVal dataSet As DataSet, Optional ByVal srcTable As String = "Table") As Integer
            Return Odbc().Fill(dataSet, srcTable)
        End Function

        Public Function Update(ByVal dataSet As DataSet, Optional ByVal srcTable As String = "Table") As Integer
            Return Odbc().Update(dataSet, srcTable)
        End Function
    End Class

    Public Class OleDbParameter
        Friend ReadOnly Odbc As New OdbcParameter
        Private type As OleDbType

        Public Sub New(ByVal name As String, ByVal value As Object)
            Odbc.ParameterName = name
            Odbc.Value = value
        End Sub

        Public Sub New(ByVal name As String, ByVal dataType As OleDbType, ByVal size As Integer, ByVal srcColumn As String)
            Odbc.ParameterName = name
            OleDbType = dataType
            Odbc.Size = size
            Odbc.SourceColumn = srcColumn
        End Sub

        Public Property Value() As Object
            Get
                Return Odbc.Value
            End Get
            Set(ByVal v As Object)
                Odbc.Value = v
            End Set
        End Property

        ' OleDbType.Date is a date and time, so it binds as OdbcType.DateTime (OdbcType.Date drops the time).
        Public Property OleDbType() As OleDbType
            Get
                Return type
            End Get
            Set(ByVal t As OleDbType)
                type = t
                Select Case t
                    Case OleDbType.BigInt : Odbc.OdbcType = OdbcType.BigInt
                    Case OleDbType.Numeric : Odbc.OdbcType = OdbcType.Numeric
                    Case OleDbType.Date : Odbc.OdbcType = OdbcType.DateTime
                    ' Every other type, VarWChar included, binds as NVarChar; System.Data.OleDb's
                    ' OleDbType has many more members than this enum's four.
                    Case Else : Odbc.OdbcType = OdbcType.NVarChar
                End Select
            End Set
        End Property
    End Class

    Public Class OleDbParameterCollection
        Private ReadOnly c As OdbcParameterCollection

        Friend Sub New(ByVal odbcParameters As OdbcParameterCollection)
            c = odbcParameters
        End Sub

        Public Function Add(ByVal p As OleDbParameter) As OleDbParameter
            c.Add(p.Odbc)
            Return p
        End Function

        Public Function Add(ByVal name As String, ByVal value As Object) As OleDbParameter
            Return Add(New OleDbParameter(name, value))
        End Function

        Public Function Add(ByVal name As String, ByVal dataType As OleDbType) As OleDbParameter
            Return Add(New OleDbParameter(name, dataType, 0, Nothing))
        End Function

        Public Function AddWithValue(ByVal name As String, ByVal value As Object) As OleDbParameter
            Return Add(New OleDbParameter(name, value))
        End Function

        Public Sub AddRange(ByVal values As OleDbParameter())
            For Each p As OleDbParameter In values
                Add(p)
            Next
        End Sub

        Public Sub Clear()
            c.Clear()
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return c.Count
            End Get
        End Property
    End Class

    Public Enum OleDbType
        [Date] = 7 : BigInt = 20 : Numeric = 131 : VarWChar = 202
    End Enum

    ' SQL Server's BACKUP DATABASE [name] TO DISK = N'file' ..., which PostgreSQL has no statement for: pg_dump writes
    ' the named database to the file (custom format, read back by pg_restore) with the connection's server, user and
    ' password; a failure comes back as an OleDbException with pg_dump's message.
    Friend Module Backup
        Private ReadOnly Statement As New Text.RegularExpressions.Regex(
            "^\s*BACKUP\s+DATABASE\s+\[?([^\]\s]+)\]?\s+TO\s+DISK\s*=\s*N?'((?:[^']|'')*)'", Text.RegularExpressions.RegexOptions.IgnoreCase)

        Friend Function Run(ByVal sql As String, ByVal connection As OleDbConnection) As Boolean
            Dim m As Text.RegularExpressions.Match = Statement.Match(sql)
            If Not m.Success Then Return False
            Dim b As New DbConnectionStringBuilder With {.ConnectionString = connection.ConnectionString}
            Dim err As String = Postgres.Client.Run("pg_dump", CStr(b("Data Source")), CStr(b("User ID")), CStr(b("Password")),
                String.Format("-Fc -f ""{0}"" ""{1}""", m.Groups(2).Value.Replace("''", "'"), m.Groups(1).Value))
            If err IsNot Nothing Then Throw New OleDbException(err)
            Return True
        End Function
    End Module

    ''' <summary>
    ''' This stub's exception carries only a message; System.Data.OleDb's OleDbException also has an
    ''' Errors collection.
    ''' </summary>
    Public NotInheritable Class OleDbException
        Inherits DbException

        Friend Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

End Namespace
