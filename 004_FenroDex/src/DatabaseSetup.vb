Imports System.IO
Imports Mono.Data.Sqlite

Module DatabaseSetup

    Public Const SchemaFileName As String = "FenroDex.sql"

    '// Creates the database's tables, views and starter rows from FenroDex.sql (beside the program) when the database is new
    Public Sub EnsureDatabase(ByVal ConnectionString As String)
        Using Connection As New SqliteConnection(ConnectionString)
            Connection.Open()

            Using Command As New SqliteCommand("SELECT COUNT(*) FROM sqlite_master", Connection)
                If CInt(Command.ExecuteScalar()) > 0 Then Return

                Command.CommandText = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, SchemaFileName))
                Command.ExecuteNonQuery()
            End Using
        End Using
    End Sub

End Module
