' Stand-in for System.Data.OleDb.OleDbDataAdapter (Mono's OleDb is not implemented).
' Fills a DataSet from its select text, as given, through Mono.Data.Sqlite.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbDataAdapter
        Implements IDisposable

        Private ReadOnly _adapter As SqliteDataAdapter

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            _adapter = New SqliteDataAdapter(New SqliteCommand(selectCommandText, selectConnection.Sqlite))
        End Sub

        Public Function Fill(ByVal dataSet As DataSet) As Integer
            Return _adapter.Fill(dataSet)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            _adapter.SelectCommand.Dispose()
            _adapter.Dispose()
        End Sub
    End Class

End Namespace
