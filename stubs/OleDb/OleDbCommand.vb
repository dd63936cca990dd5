' Stand-in for System.Data.OleDb.OleDbCommand and OleDbParameterCollection (Mono's OleDb is not implemented).
' Runs its CommandText as given through Mono.Data.Sqlite.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbCommand
        Private ReadOnly _command As New SqliteCommand
        Private _connection As OleDbConnection
        Private ReadOnly _parameters As New OleDbParameterCollection(_command.Parameters)

        Public Property CommandText() As String
            Get
                Return _command.CommandText
            End Get
            Set(ByVal Value As String)
                _command.CommandText = Value
            End Set
        End Property

        Public Property Connection() As OleDbConnection
            Get
                Return _connection
            End Get
            Set(ByVal Value As OleDbConnection)
                _connection = Value
                _command.Connection = Value.Sqlite
            End Set
        End Property

        Public ReadOnly Property Parameters() As OleDbParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        Public Function ExecuteNonQuery() As Integer
            Return _command.ExecuteNonQuery()
        End Function

        Public Function ExecuteScalar() As Object
            Return _command.ExecuteScalar()
        End Function
    End Class

    Public Class OleDbParameterCollection
        Private ReadOnly _parameters As SqliteParameterCollection

        Friend Sub New(ByVal parameters As SqliteParameterCollection)
            _parameters = parameters
        End Sub

        Public Sub Add(ByVal parameterName As String, ByVal value As Object)
            _parameters.Add(New SqliteParameter(parameterName, value))
        End Sub
    End Class

End Namespace
