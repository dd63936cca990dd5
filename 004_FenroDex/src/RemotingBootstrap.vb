' Sets up .NET Remoting for either the client or the server role and fills the shared AppState.
' The client maps ReportService to the server's AdminServer.tpc endpoint and obtains
' EmployeeService from AppState.GetServerObject. The server registers StaffService as a singleton,
' prepares and compacts the database, caches the departments, statuses and employees, and opens a
' connection handle. IsServerActive probes a given server and reports failures in a message box.
Option Strict On
Imports System.Runtime.Remoting
Imports RemotingObjects

Public Class RemotingBootstrap
    Public Shared Sub RegisterClient()
        RemotingConfiguration.RegisterWellKnownClientType(GetType(ReportService), _
                String.Format("tcp://{0}:{1}/AdminServer.tpc", AppSettings.ServerName, AppSettings.ServerPort))
        AppState.EmployeeService = AppState.GetServerObject()
    End Sub

    Public Shared Sub RegisterServer()
        ' In-process code uses this instance, while the registration below lets remoting create
        ' the object served to clients.
        AppState.EmployeeService = New StaffService()

        RemotingConfiguration.RegisterWellKnownServiceType(GetType(StaffService), _
                               "AdminServer.tpc", _
                               WellKnownObjectMode.Singleton)
        ' Order matters: the database must exist before the repository opens and compacts it, and
        ' the cached lists are loaded from it afterwards.
        DatabaseSetup.EnsureDatabase(AppSettings.ConnectionString)
        AppState.Repository = New StaffDatabase(AppSettings.ConnectionString)
        AppState.Repository.Compact()
        AppState.Departments = RemotingHelper.LoadDepartments("")
        AppState.EmployeeStatuses = RemotingHelper.LoadEmployeeStatuses("")
        AppState.Employees = RemotingHelper.LoadEmployeeList("")
        ReloadConnection()
    End Sub

    Public Shared Sub ReloadConnection()
        Dim cachesize As Integer
        Dim cachetimeout As Integer
        ' A missing key converts to 0, while a non-numeric value throws.
        cachesize = CInt(System.Configuration.ConfigurationSettings.AppSettings("cachesize"))
        cachetimeout = CInt(System.Configuration.ConfigurationSettings.AppSettings("cachetimeout"))

        ' Closes any previous handle before replacing it, so repeated calls do not leave the old
        ' one open.
        If Not AppState.Connection Is Nothing Then
            AppState.Connection.Close()
            AppState.Connection = Nothing
        End If

        AppState.Connection = New ConnectionHandle(cachesize, cachetimeout)
    End Sub

    Public Shared Function IsServerActive(ByVal ServerName As String, ByVal ServerPort As Integer) As Boolean
        Try
            ' GetObject only builds a proxy, so an unreachable server first fails at the IsActive
            ' call.
            Dim obj As ReportService = CType(Activator.GetObject( _
                    GetType(ReportService), _
                    String.Format("tcp://{0}:{1}/AdminServer.tpc", ServerName, ServerPort)), ReportService)
            ' Returns True only when the server answers True; a False answer or any caught
            ' exception falls through to the function's default of False.
            If obj.IsActive() Then
                Return True
            End If
        Catch e As System.Net.Sockets.SocketException
            MsgBox(String.Format(TextDecoder.DecodeText("", 95820636), ServerName, ServerPort, Chr(13)), MsgBoxStyle.OKOnly Or MsgBoxStyle.Exclamation, TextDecoder.DecodeText("", 1329819966))
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OKOnly Or MsgBoxStyle.Exclamation, TextDecoder.DecodeText("", 1148423697))
        End Try

    End Function
End Class
