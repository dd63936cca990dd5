' Stand-in for JRO (Microsoft Jet and Replication Objects, COM): JetEngine.CompactDatabase.
' Compacts the SQLite file named by the source connection string into the file named by the destination one (VACUUM INTO).
Imports System.Data.Common
Imports System.IO
Imports Mono.Data.Sqlite

Namespace Global.JRO

    Public Interface JetEngine
        Sub CompactDatabase(ByVal SourceConnection As String, ByVal Destconnection As String)
    End Interface

    Public Class JetEngineClass
        Implements JetEngine

        Public Sub CompactDatabase(ByVal SourceConnection As String, ByVal Destconnection As String) Implements JetEngine.CompactDatabase
            Dim Destination As New DbConnectionStringBuilder
            Dim DestFile As Object = Nothing

            Destination.ConnectionString = Destconnection
            If Destination.TryGetValue("Data Source", DestFile) AndAlso CStr(DestFile).StartsWith("|DataDirectory|") Then
                DestFile = Path.Combine(If(CStr(AppDomain.CurrentDomain.GetData("DataDirectory")), AppDomain.CurrentDomain.BaseDirectory), CStr(DestFile).Substring(15))
            End If

            Using Source As New SqliteConnection(SourceConnection)
                Source.Open()
                Using Command As New SqliteCommand("VACUUM INTO @Destination", Source)
                    Command.Parameters.Add(New SqliteParameter("@Destination", DestFile))
                    Command.ExecuteNonQuery()
                End Using
            End Using
        End Sub
    End Class

End Namespace
