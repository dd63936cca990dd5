Imports System.IO
Imports System.Threading
Imports FenroDex
Imports RemotingObjects

Public Class StartTests
    ' The start's path on loopback: the server is registered over its database, a client reaches it
    ' over TCP, logs on (a wrong password is refused) and gets the server's callbacks.
    <Fact>
    Public Sub ClientLogsOnToTheServerOverTcpAndGetsCallbacks()
        Dim DatabaseFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".db")
        AppSettings.IsServer = True
        AppSettings.ServerPort = 16123
        AppSettings.ServerName = "127.0.0.1"
        AppSettings.ConnectionString = "Data Source=" & DatabaseFile
        Try
            FenroDex.My.MyApplication.RegisterChannel(AppSettings.ServerPort)
            RemotingBootstrap.RegisterServer()
            RemotingBootstrap.RegisterClient()
            Assert.True(RemotingBootstrap.IsServerActive(AppSettings.ServerName, AppSettings.ServerPort))
            ' A port no server listens on is not taken for the configured one
            Dim OtherPortActive As Boolean = True
            Assert.NotNull(AnswersMessageBox(Sub() OtherPortActive = RemotingBootstrap.IsServerActive(AppSettings.ServerName, AppSettings.ServerPort + 1)))
            Assert.False(OtherPortActive)

            Dim Staff As New ClientCallback
            Dim LoggedOn As Integer
            AddHandler Staff.UserLoggedOnEvent, Sub(ID) LoggedOn = ID
            Assert.Null(AppState.EmployeeService.Logon("2", "wrong", Staff))
            Assert.Equal(2, AppState.EmployeeService.Logon("2", "staff", Staff).EmployeeID)
            Assert.Equal(1, AppState.EmployeeService.Logon("1", "admin", New ClientCallback).EmployeeID)

            For i As Integer = 1 To 50
                If LoggedOn = 1 Then Exit For
                Thread.Sleep(100)
            Next
            Assert.Equal(1, LoggedOn)
            Assert.True(AppState.ConnectedClients.ContainsKey(2))
        Finally
            AppSettings.IsServer = False
            AppState.Connection.Close()
            AppState.ConnectedClients.Clear()
        End Try
    End Sub
End Class
