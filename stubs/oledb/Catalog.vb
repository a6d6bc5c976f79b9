' Stand-in for ADOX.Catalog, which localDB.trycreatedb makes through CreateObject (there is no COM
' here: CreateObject finds this class by its ProgId). Create makes a new empty SQLite database file
' for the OleDb stand-in beside it, and fails when the file exists, as ADOX does.
Imports System.Runtime.InteropServices
Imports Mono.Data.Sqlite

Namespace Global.ADOX
    <ProgId("ADOX.Catalog")>
    Public Class Catalog
        Public Sub Create(ByVal connectionString As String)
            Dim file As String = Global.System.Data.OleDb.OleDbConnection.DataSource(connectionString)
            If IO.File.Exists(file) Then Throw New IO.IOException("Database already exists: " & file)
            SqliteConnection.CreateFile(file)
        End Sub
    End Class
End Namespace
