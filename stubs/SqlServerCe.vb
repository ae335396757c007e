' Stand-in for System.Data.SqlServerCe (SQL Server Compact, Windows-only): every call is handed on
' to Mono.Data.Sqlite, and SQLite failures surface as SqlCeException.
Imports System.Collections.Generic
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace System.Data.SqlServerCe

    Public Class SqlCeException
        Inherits DbException

        Friend Sub New(ByVal inner As SqliteException)
            MyBase.New(inner.Message, inner)
        End Sub
    End Class

    Public Class SqlCeConnection
        Friend ReadOnly Inner As New SqliteConnection
        Private text As String

        ' "Data Source = <dir>\Data\x.sdf; password = ..." opens <dir>/Data/x.sdf as an SQLite file
        ' (created when missing); the password has no SQLite counterpart and is dropped. The program
        ' runs many single statements without transactions, so syncing to disk is switched off.
        Public Property ConnectionString As String
            Get
                Return text
            End Get
            Set(ByVal value As String)
                text = value
                Dim source As New DbConnectionStringBuilder With {.ConnectionString = value}
                Dim target As New DbConnectionStringBuilder
                target("Data Source") = CStr(source("Data Source")).Replace("\"c, "/"c)
                target("Synchronous") = "Off"
                Inner.ConnectionString = target.ConnectionString
            End Set
        End Property

        Public Sub Open()
            Try
                Inner.Open()
            Catch ex As SqliteException
                Throw New SqlCeException(ex)
            End Try
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub
    End Class

    Public Class SqlCeParameter
        Friend ReadOnly Name As String
        Friend ReadOnly Value As Object

        Public Sub New(ByVal parameterName As String, ByVal value As Object)
            Name = parameterName
            Me.Value = value
        End Sub
    End Class

    Public Class SqlCeParameterCollection
        Friend ReadOnly List As New List(Of SqlCeParameter)

        Public Function Add(ByVal value As SqlCeParameter) As SqlCeParameter
            List.Add(value)
            Return value
        End Function

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As SqlCeParameter
            Return Add(New SqlCeParameter(parameterName, value))
        End Function

        Public Sub Clear()
            List.Clear()
        End Sub
    End Class

    ' Holds only text, connection and parameters. The program changes CommandText and executes
    ' again while a reader of the same command is still open, so every execution runs on a fresh
    ' SQLite command.
    Public Class SqlCeCommand
        Implements IDisposable

        Public Property CommandText As String
        Public ReadOnly Property Parameters As New SqlCeParameterCollection
        Private ReadOnly conn As SqlCeConnection

        Public Sub New()
        End Sub

        Public Sub New(ByVal commandText As String, ByVal connection As SqlCeConnection)
            Me.CommandText = commandText
            conn = connection
        End Sub

        Private Function Build() As SqliteCommand
            Dim cmd As New SqliteCommand(CommandText, conn.Inner)
            For Each p As SqlCeParameter In Parameters.List
                cmd.Parameters.Add(New SqliteParameter(p.Name, p.Value))
            Next
            Return cmd
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using cmd As SqliteCommand = Build()
                Try
                    Return cmd.ExecuteNonQuery()
                Catch ex As SqliteException
                    Throw New SqlCeException(ex)
                End Try
            End Using
        End Function

        ' The first column of the first row; Nothing when there is no row.
        Public Function ExecuteScalar() As Object
            Using rdr As SqlCeDataReader = ExecuteReader()
                If rdr.Read() Then Return rdr.Inner.GetValue(0)
                Return Nothing
            End Using
        End Function

        Public Function ExecuteReader(Optional ByVal behavior As CommandBehavior = CommandBehavior.Default) As SqlCeDataReader
            Dim cmd As SqliteCommand = Build()
            Try
                Return New SqlCeDataReader(cmd.ExecuteReader(behavior), cmd)
            Catch ex As SqliteException
                cmd.Dispose()
                Throw New SqlCeException(ex)
            End Try
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class SqlCeDataReader
        Implements IDisposable

        Friend ReadOnly Inner As SqliteDataReader
        Private ReadOnly cmd As SqliteCommand

        Friend Sub New(ByVal reader As SqliteDataReader, ByVal command As SqliteCommand)
            Inner = reader
            cmd = command
        End Sub

        Public Function Read() As Boolean
            Try
                Return Inner.Read()
            Catch ex As SqliteException
                Throw New SqlCeException(ex)
            End Try
        End Function

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return Inner(name)
            End Get
        End Property

        ' Also ends the SQLite command made for this reader.
        Public Sub Close()
            Inner.Close()
            cmd.Dispose()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

    Public Class SqlCeDataAdapter
        Implements IDisposable

        Friend ReadOnly Inner As SqliteDataAdapter

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As SqlCeConnection)
            Inner = New SqliteDataAdapter(selectCommandText, selectConnection.Inner)
        End Sub

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Try
                Return Inner.Fill(dataSet, srcTable)
            Catch ex As SqliteException
                Throw New SqlCeException(ex)
            End Try
        End Function

        ' Inserts, changes or deletes the rows according to their state, with the commands of the
        ' SqlCeCommandBuilder made for this adapter.
        Public Function Update(ByVal dataTable As DataTable) As Integer
            Try
                Return Inner.Update(dataTable)
            Catch ex As SqliteException
                Throw New SqlCeException(ex)
            End Try
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    Public Class SqlCeCommandBuilder
        ' SQLite's builder attaches itself to the adapter and supplies its insert, update and
        ' delete commands.
        Private ReadOnly Inner As SqliteCommandBuilder

        Public Sub New(ByVal adapter As SqlCeDataAdapter)
            Inner = New SqliteCommandBuilder(adapter.Inner)
        End Sub
    End Class

End Namespace
