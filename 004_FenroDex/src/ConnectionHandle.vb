Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

''' <summary>
''' Finding servers on the network over UDP.
''' The server's side (AppSettings.IsServer, announcing when AppSettings.AnnounceServer) answers
''' every query that reaches ListenPort with its remoting port and its description (AppSettings.ServerDescription);
''' the client's side sends a query to QueryPort at the broadcast address and raises ServerInfoReceived
''' for each server that answers.
''' </summary>
Public Class ConnectionHandle

    Public Delegate Sub ServerInfoReceivedHandler(ByVal ServerInfo As ServerInfo)
    Public Event ServerInfoReceived As ServerInfoReceivedHandler

    Private Const QueryText As String = "FenroDex?"
    Private Const AnswerText As String = "FenroDex!"

    Private _queryPort As Integer
    Private _responder As UdpClient
    Private _search As UdpClient

    Public Sub New(ByVal ListenPort As Integer, ByVal QueryPort As Integer)
        _queryPort = QueryPort

        If AppSettings.IsServer And AppSettings.AnnounceServer And ListenPort > 0 Then
            Try
                _responder = New UdpClient(ListenPort)
                StartThread(AddressOf AnswerQueries, _responder, "AnswerServerQueryThread")
            Catch ex As SocketException
                ' Another server on this machine already answers on this port.
                Console.WriteLine(ex.Message)
                _responder = Nothing
            End Try
        End If
    End Sub

    Private Sub StartThread(ByVal Start As ParameterizedThreadStart, ByVal Client As UdpClient, ByVal Name As String)
        Dim oThread As New Thread(Start)
        oThread.IsBackground = True
        oThread.Name = Name
        oThread.Start(Client)
    End Sub

    Private Sub AnswerQueries(ByVal Client As Object)
        Dim oClient As UdpClient = CType(Client, UdpClient)
        Dim oRemote As IPEndPoint = Nothing
        Dim bAnswer() As Byte
        Try
            While True
                If Encoding.ASCII.GetString(oClient.Receive(oRemote)) = QueryText Then
                    bAnswer = Encoding.UTF8.GetBytes(AnswerText & AppSettings.ServerPort & "|" & AppSettings.ServerDescription)
                    oClient.Send(bAnswer, bAnswer.Length, oRemote)
                End If
            End While
        Catch ex As Exception
            ' The socket was closed.
        End Try
    End Sub

    ''' <summary>
    ''' Asks the servers at Address (an IP address, or the name of the app.config setting that holds one).
    ''' </summary>
    Public Sub RetrieveServerInfo(ByVal Address As String)
        Dim sAddress As String = System.Configuration.ConfigurationSettings.AppSettings(Address)
        Dim bQuery() As Byte = Encoding.ASCII.GetBytes(QueryText)
        If sAddress Is Nothing Then sAddress = Address

        StopRetrieveServerInfo()
        _search = New UdpClient(0)
        _search.EnableBroadcast = True
        _search.Send(bQuery, bQuery.Length, New IPEndPoint(IPAddress.Parse(sAddress), _queryPort))
        StartThread(AddressOf ReceiveAnswers, _search, "ServerSearchThread")
    End Sub

    Private Sub ReceiveAnswers(ByVal Client As Object)
        Dim oClient As UdpClient = CType(Client, UdpClient)
        Dim oRemote As IPEndPoint = Nothing
        Dim sAnswer As String
        Dim iBar As Integer
        Try
            While True
                sAnswer = Encoding.UTF8.GetString(oClient.Receive(oRemote))
                iBar = sAnswer.IndexOf("|"c)
                If sAnswer.StartsWith(AnswerText) And iBar > AnswerText.Length Then
                    RaiseEvent ServerInfoReceived(New ServerInfo(oRemote.Address.ToString, _
                        CInt(sAnswer.Substring(AnswerText.Length, iBar - AnswerText.Length)), sAnswer.Substring(iBar + 1)))
                End If
            End While
        Catch ex As Exception
            ' The search was stopped.
        End Try
    End Sub

    Public Sub StopRetrieveServerInfo()
        If Not _search Is Nothing Then
            _search.Close()
            _search = Nothing
        End If
    End Sub

    Public Sub Close()
        StopRetrieveServerInfo()
        If Not _responder Is Nothing Then
            _responder.Close()
            _responder = Nothing
        End If
    End Sub

End Class
