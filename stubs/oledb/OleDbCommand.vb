' Stand-in for the Jet OLE DB 4.0 command, run by SQLite (see OleDbConnection.vb). It runs the
' program's SQL as it is, changing only what SQLite reads otherwise.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb
    Public Class OleDbCommand
        Private ReadOnly sql As String
        Private ReadOnly connection As OleDbConnection

        Public Property CommandTimeout As Integer = 30
        Public ReadOnly Property Parameters As New OleDbParameterCollection()

        Public Sub New(ByVal sql As String, ByVal connection As OleDbConnection)
            Me.sql = sql
            Me.connection = connection
        End Sub

        Public Function ExecuteReader() As OleDbDataReader
            Return ExecuteReader(CommandBehavior.Default)
        End Function

        Public Function ExecuteReader(ByVal behavior As CommandBehavior) As OleDbDataReader
            Return New OleDbDataReader(Prepare().ExecuteReader(behavior))
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return Prepare().ExecuteNonQuery()
        End Function

        Private Function Prepare() As SqliteCommand
            Dim command As New SqliteCommand(ToSqlite(sql, Parameters.Count > 0), connection.Connection)
            command.CommandTimeout = CommandTimeout
            ' Like OLE DB, the parameters are bound by position, in the order they were added.
            For Each parameter As OleDbParameter In Parameters
                command.Parameters.Add(New SqliteParameter() With {.Value = parameter.Value})
            Next
            Return command
        End Function

        ''' <summary>
        ''' Jet's "select top n ..." becomes "select ... limit n" and "delete * from" becomes
        ''' "delete from"; with parameters, @name placeholders outside quotes become "?".
        ''' </summary>
        Friend Shared Function ToSqlite(ByVal sql As String, ByVal positional As Boolean) As String
            Dim top As Match = Regex.Match(sql, "^\s*select\s+top\s+(\d+)\s+(.*)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If top.Success Then sql = "select " & top.Groups(2).Value & " limit " & top.Groups(1).Value
            sql = Regex.Replace(sql, "^\s*delete\s+\*\s+from\b", "delete from", RegexOptions.IgnoreCase)
            If positional Then
                sql = Regex.Replace(sql, "'[^']*'|@\w+", Function(m) If(m.Value.StartsWith("@"), "?", m.Value))
            End If
            Return sql
        End Function
    End Class

    Public Class OleDbParameter
        Public Property ParameterName As String
        Public Property Value As Object
    End Class

    Public Class OleDbParameterCollection
        Inherits ObjectModel.Collection(Of OleDbParameter)

        Public Overloads Function Add(ByVal name As String, ByVal type As OleDbType) As OleDbParameter
            Return Add(name, type, 0)
        End Function

        ''' <summary>
        ''' Type and size are not needed: SQLite keeps each value with its own type.
        ''' </summary>
        Public Overloads Function Add(ByVal name As String, ByVal type As OleDbType, ByVal size As Integer) As OleDbParameter
            Dim parameter As New OleDbParameter() With {.ParameterName = name}
            Add(parameter)
            Return parameter
        End Function

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As OleDbParameter
            Get
                Return Me.First(Function(parameter) parameter.ParameterName = name)
            End Get
        End Property
    End Class
End Namespace
