' Stand-in for the Jet OLE DB 4.0 connection (Jet is Windows only and Mono's System.Data.OleDb
' is not implemented). Compiled into the program, it wins over System.Data's type of the same
' name and hands the work to SQLite through Mono.Data.Sqlite.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb
    Public Class OleDbConnection
        Friend ReadOnly Connection As SqliteConnection

        Public Sub New(ByVal connectionString As String)
            ' As Jet does, an empty name or a missing file is refused and no file is made.
            Connection = New SqliteConnection("Data Source=" & DataSource(connectionString) & ";FailIfMissing=True")
        End Sub

        ''' <summary>
        ''' The file named by "Data Source=", with "\" turned into "/" (SQLite doesn't see
        ''' MONO_IOMAP).
        ''' </summary>
        Friend Shared Function DataSource(ByVal connectionString As String) As String
            Dim builder As New Common.DbConnectionStringBuilder()
            builder.ConnectionString = connectionString
            Return CStr(builder("Data Source")).Replace("\", "/")
        End Function

        Public Sub Open()
            Connection.Open()
        End Sub

        Public Sub Close()
            Connection.Close()
        End Sub
    End Class
End Namespace
