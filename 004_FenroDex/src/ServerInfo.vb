''' <summary>
''' A server that answered the search for servers: where it is, its port and its description.
''' </summary>
Public Class ServerInfo

    Private _serverName As String
    Private _port As Integer
    Private _description As String

    Public Sub New(ByVal ServerName As String, ByVal Port As Integer, ByVal Description As String)
        _serverName = ServerName
        _port = Port
        _description = Description
    End Sub

    Public ReadOnly Property ServerName() As String
        Get
            Return _serverName
        End Get
    End Property

    Public ReadOnly Property Port() As Integer
        Get
            Return _port
        End Get
    End Property

    Public ReadOnly Property ServerDescription() As String
        Get
            Return _description
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return _serverName
    End Function

End Class
