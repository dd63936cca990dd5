' Stand-in for System.Data.OleDb.OleDbConnection (Mono's OleDb is not implemented).
' Hands on to SQLite through Mono.Data.Sqlite; the connection string is a SQLite one.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Friend ReadOnly Sqlite As SqliteConnection

        Public Sub New(ByVal connectionString As String)
            Sqlite = New SqliteConnection(connectionString)
        End Sub

        Public ReadOnly Property State() As ConnectionState
            Get
                Return Sqlite.State
            End Get
        End Property

        Public Sub Open()
            Sqlite.Open()
        End Sub

        Public Sub Close()
            Sqlite.Close()
        End Sub
    End Class

End Namespace
