' Runs SQL through the shared OleDb connection theConnection, which Main opens before the main
' form runs, and returns either a DataSet whose single table is named by the caller or the first
' column of the first row. None of the three methods throws on a database error: each catches it,
' shows its message in a message box and returns what it has, an empty or partly filled DataSet or
' Nothing.
Option Explicit On 

Imports System.Data.SqlClient
Imports System.Data.OleDb

Public Class GetDb
    '********************************************************************************
    'WEBAPI 独自関数処理
    '********************************************************************************
    '********************************************************************************
    'データセットの取り出し
    '********************************************************************************
    Public Function GetDataSet(ByVal strSql As String, ByVal strTable As String) As DataSet
        Dim MyCommand As OleDbDataAdapter = New OleDbDataAdapter(strSql, theConnection)
        Dim MyDataSet As DataSet
        Dim MyException As Exception
        MyDataSet = New DataSet
        MyDataSet.Clear()
        Try
            ' Fill opens the connection itself if it is closed and closes it again afterwards, so
            ' this path works even when theConnection is not open.
            MyCommand.Fill(MyDataSet, strTable)
        Catch MyException
            MessageBox.Show(MyException.Message)
        End Try
        Return MyDataSet
    End Function
    '********************************************************************************
    'ストアドプロシージャを使ったデータセットの取り出し
    '********************************************************************************
    Public Function GetSPDataSet(ByVal SelectCommand As OleDbCommand, ByVal strTable As String) As DataSet
        Dim MyDataSet As DataSet
        Dim MyDataAdapter As OleDbDataAdapter = New OleDbDataAdapter
        Dim MyException As Exception
        MyDataAdapter.SelectCommand = SelectCommand
        ' The caller's command is rebound to the shared connection, replacing any Connection it
        ' carried; its parameters and CommandType stay as the caller set them.
        SelectCommand.Connection = theConnection
        MyDataSet = New DataSet
        MyDataSet.Clear()
        Try
            MyDataAdapter.Fill(MyDataSet, strTable)
        Catch MyException
            MessageBox.Show(MyException.Message)
        End Try
        Return MyDataSet
    End Function
    '********************************************************************************
    'イグニションのみの関数取り出し
    '********************************************************************************
    Public Function GetScalar(ByVal strSql As String) As Object
        Dim MyCommand As OleDbCommand = New OleDbCommand(strSql, theConnection)
        Dim MyRetString As Object
        Dim MyException As Exception
        Try
            ' ExecuteScalar needs theConnection already open. On failure MyRetString is never
            ' assigned and Nothing is returned; a query with no rows also gives Nothing, and a
            ' NULL first column gives DBNull.Value.
            MyRetString = MyCommand.ExecuteScalar()
        Catch MyException
            MessageBox.Show(MyException.Message)
        End Try
        MyCommand.Dispose()
        Return MyRetString
    End Function
End Class
